namespace Elledex.Forms
{
    /// <summary>
    /// The signature type picked in SharepointPermissonForm's "Signaturtyp" box (Qualifiziert 0,
    /// Fortgeschritten 1, Einfach 2); External is what a cancelled dialog returns.
    /// </summary>
    public enum SessionTyp { Qualified = 0, Advanced = 1, Simple = 2, External = 3 }
}
