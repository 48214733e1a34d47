// Stand-in for Redemption: the account categories (011's project once declared Redemption's enums itself; they stand
// here once, beside the others).
namespace Redemption
{
    public enum rdoAccountCategory { acStore = 0x00000001, acMail = 0x00000002, acAddressBook = 0x00000004 }
}
