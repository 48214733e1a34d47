using DevExpress.Xpo;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using System;
using System.Runtime.CompilerServices;

namespace Elledex.Forms
{
public partial class TaskViewControl : XtraUserControl
{
    internal virtual GridControl TaskGridControl
    {
        get
        {
            return _TaskGridControl;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _TaskGridControl = value;
        }
    }

    internal virtual GridView TaskGridView
    {
        get
        {
            return _TaskGridView;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            EventHandler obj = new EventHandler(gridView1_ShowCustomizationForm);
            GridView TaskGridView = _TaskGridView;
            if (TaskGridView != null)
            {
                TaskGridView.ShowCustomizationForm -= obj;
            }

            _TaskGridView = value;
            TaskGridView = _TaskGridView;
            if (TaskGridView != null)
            {
                TaskGridView.ShowCustomizationForm += obj;
            }
        }
    }

    internal virtual XPInstantFeedbackSource TaskXpInstantFeedbackSource
    {
        get
        {
            return _TaskXpInstantFeedbackSource;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            EventHandler<ResolveSessionEventArgs> value2 = TaskXpInstantFeedbackSource_ResolveSession;
            EventHandler<ResolveSessionEventArgs> value3 = TaskXpInstantFeedbackSource_DismissSession;
            XPInstantFeedbackSource TaskXpInstantFeedbackSource = _TaskXpInstantFeedbackSource;
            if (TaskXpInstantFeedbackSource != null)
            {
                TaskXpInstantFeedbackSource.ResolveSession -= value2;
                TaskXpInstantFeedbackSource.DismissSession -= value3;
            }

            _TaskXpInstantFeedbackSource = value;
            TaskXpInstantFeedbackSource = _TaskXpInstantFeedbackSource;
            if (TaskXpInstantFeedbackSource != null)
            {
                TaskXpInstantFeedbackSource.ResolveSession += value2;
                TaskXpInstantFeedbackSource.DismissSession += value3;
            }
        }
    }

    internal virtual GridColumn colOid
    {
        get
        {
            return _colOid;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colOid = value;
        }
    }

    internal virtual GridColumn colAdrFeld1
    {
        get
        {
            return _colAdrFeld1;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colAdrFeld1 = value;
        }
    }

    internal virtual GridColumn colAdrFeld2
    {
        get
        {
            return _colAdrFeld2;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colAdrFeld2 = value;
        }
    }

    internal virtual GridColumn colAdrFeld3
    {
        get
        {
            return _colAdrFeld3;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colAdrFeld3 = value;
        }
    }

    internal virtual GridColumn colAdrFeld4
    {
        get
        {
            return _colAdrFeld4;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colAdrFeld4 = value;
        }
    }

    internal virtual GridColumn colAdrFeld5
    {
        get
        {
            return _colAdrFeld5;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colAdrFeld5 = value;
        }
    }

    internal virtual GridColumn colAdrFeld6
    {
        get
        {
            return _colAdrFeld6;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colAdrFeld6 = value;
        }
    }

    internal virtual GridColumn colAdrFeld7
    {
        get
        {
            return _colAdrFeld7;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colAdrFeld7 = value;
        }
    }

    internal virtual GridColumn colAdrFeld8
    {
        get
        {
            return _colAdrFeld8;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colAdrFeld8 = value;
        }
    }

    internal virtual GridColumn colIndex1
    {
        get
        {
            return _colIndex1;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colIndex1 = value;
        }
    }

    internal virtual GridColumn colIndex2
    {
        get
        {
            return _colIndex2;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colIndex2 = value;
        }
    }

    internal virtual GridColumn colIndex3
    {
        get
        {
            return _colIndex3;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colIndex3 = value;
        }
    }

    internal virtual GridColumn colIndex4
    {
        get
        {
            return _colIndex4;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colIndex4 = value;
        }
    }

    internal virtual GridColumn colIndex5
    {
        get
        {
            return _colIndex5;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colIndex5 = value;
        }
    }

    internal virtual GridColumn colIndex6
    {
        get
        {
            return _colIndex6;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colIndex6 = value;
        }
    }

    internal virtual GridColumn colEntryID
    {
        get
        {
            return _colEntryID;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colEntryID = value;
        }
    }

    internal virtual GridColumn colOICompanyID
    {
        get
        {
            return _colOICompanyID;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colOICompanyID = value;
        }
    }

    internal virtual GridColumn colOIContactID
    {
        get
        {
            return _colOIContactID;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colOIContactID = value;
        }
    }

    internal virtual GridColumn colOIContactIDs
    {
        get
        {
            return _colOIContactIDs;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colOIContactIDs = value;
        }
    }

    internal virtual GridColumn colFolderName
    {
        get
        {
            return _colFolderName;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colFolderName = value;
        }
    }

    internal virtual GridColumn colFolderPath
    {
        get
        {
            return _colFolderPath;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colFolderPath = value;
        }
    }

    internal virtual GridColumn colCustomerID
    {
        get
        {
            return _colCustomerID;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colCustomerID = value;
        }
    }

    internal virtual GridColumn colOICreator
    {
        get
        {
            return _colOICreator;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colOICreator = value;
        }
    }

    internal virtual GridColumn colOIChangedBy
    {
        get
        {
            return _colOIChangedBy;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colOIChangedBy = value;
        }
    }

    internal virtual GridColumn colBirthday
    {
        get
        {
            return _colBirthday;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colBirthday = value;
        }
    }

    internal virtual GridColumn colCreationTime
    {
        get
        {
            return _colCreationTime;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colCreationTime = value;
        }
    }

    internal virtual GridColumn colLastModificationTime
    {
        get
        {
            return _colLastModificationTime;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colLastModificationTime = value;
        }
    }

    internal virtual GridColumn colOICreationTime
    {
        get
        {
            return _colOICreationTime;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colOICreationTime = value;
        }
    }

    internal virtual GridColumn colOIChangedTime
    {
        get
        {
            return _colOIChangedTime;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colOIChangedTime = value;
        }
    }

    internal virtual GridColumn colTitle
    {
        get
        {
            return _colTitle;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colTitle = value;
        }
    }

    internal virtual GridColumn colTitleAcademic
    {
        get
        {
            return _colTitleAcademic;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colTitleAcademic = value;
        }
    }

    internal virtual GridColumn colTitlePredicate
    {
        get
        {
            return _colTitlePredicate;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colTitlePredicate = value;
        }
    }

    internal virtual GridColumn colFirstName
    {
        get
        {
            return _colFirstName;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colFirstName = value;
        }
    }

    internal virtual GridColumn colLastName
    {
        get
        {
            return _colLastName;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colLastName = value;
        }
    }

    internal virtual GridColumn colCompanyName
    {
        get
        {
            return _colCompanyName;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colCompanyName = value;
        }
    }

    internal virtual GridColumn colFullName
    {
        get
        {
            return _colFullName;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colFullName = value;
        }
    }

    internal virtual GridColumn colNickname
    {
        get
        {
            return _colNickname;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colNickname = value;
        }
    }

    internal virtual GridColumn colSelectedMailingAddress
    {
        get
        {
            return _colSelectedMailingAddress;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colSelectedMailingAddress = value;
        }
    }

    internal virtual GridColumn colMailingAddressCity
    {
        get
        {
            return _colMailingAddressCity;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colMailingAddressCity = value;
        }
    }

    internal virtual GridColumn colMailingAddressCountry
    {
        get
        {
            return _colMailingAddressCountry;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colMailingAddressCountry = value;
        }
    }

    internal virtual GridColumn colMailingAddressPostalCode
    {
        get
        {
            return _colMailingAddressPostalCode;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colMailingAddressPostalCode = value;
        }
    }

    internal virtual GridColumn colMailingAddressPostOfficeBox
    {
        get
        {
            return _colMailingAddressPostOfficeBox;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colMailingAddressPostOfficeBox = value;
        }
    }

    internal virtual GridColumn colMailingAddressState
    {
        get
        {
            return _colMailingAddressState;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colMailingAddressState = value;
        }
    }

    internal virtual GridColumn colMailingAddressStreet
    {
        get
        {
            return _colMailingAddressStreet;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colMailingAddressStreet = value;
        }
    }

    internal virtual GridColumn colCompanyNameTotal
    {
        get
        {
            return _colCompanyNameTotal;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colCompanyNameTotal = value;
        }
    }

    internal virtual GridColumn colCompanyNameTotal2
    {
        get
        {
            return _colCompanyNameTotal2;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colCompanyNameTotal2 = value;
        }
    }

    internal virtual GridColumn colCompanyNameTotal3
    {
        get
        {
            return _colCompanyNameTotal3;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colCompanyNameTotal3 = value;
        }
    }

    internal virtual GridColumn colLetterTitle
    {
        get
        {
            return _colLetterTitle;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colLetterTitle = value;
        }
    }

    internal virtual GridColumn colLetterTitle2
    {
        get
        {
            return _colLetterTitle2;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colLetterTitle2 = value;
        }
    }

    internal virtual GridColumn colLetterTitle3
    {
        get
        {
            return _colLetterTitle3;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colLetterTitle3 = value;
        }
    }

    internal virtual GridColumn colLetterClose
    {
        get
        {
            return _colLetterClose;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colLetterClose = value;
        }
    }

    internal virtual GridColumn colLetterClose2
    {
        get
        {
            return _colLetterClose2;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colLetterClose2 = value;
        }
    }

    internal virtual GridColumn colLetterClose3
    {
        get
        {
            return _colLetterClose3;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colLetterClose3 = value;
        }
    }

    internal virtual GridColumn colEmail1Address
    {
        get
        {
            return _colEmail1Address;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colEmail1Address = value;
        }
    }

    internal virtual GridColumn colEmail2Address
    {
        get
        {
            return _colEmail2Address;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colEmail2Address = value;
        }
    }

    internal virtual GridColumn colEmail3Address
    {
        get
        {
            return _colEmail3Address;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colEmail3Address = value;
        }
    }

    internal virtual GridColumn colBusiness2TelephoneNumber
    {
        get
        {
            return _colBusiness2TelephoneNumber;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colBusiness2TelephoneNumber = value;
        }
    }

    internal virtual GridColumn colBusinessFaxNumber
    {
        get
        {
            return _colBusinessFaxNumber;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colBusinessFaxNumber = value;
        }
    }

    internal virtual GridColumn colBusinessTelephoneNumber
    {
        get
        {
            return _colBusinessTelephoneNumber;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colBusinessTelephoneNumber = value;
        }
    }

    internal virtual GridColumn colHomeTelephoneNumber
    {
        get
        {
            return _colHomeTelephoneNumber;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colHomeTelephoneNumber = value;
        }
    }

    internal virtual GridColumn colMobileTelephoneNumber
    {
        get
        {
            return _colMobileTelephoneNumber;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colMobileTelephoneNumber = value;
        }
    }

    internal virtual GridColumn colUser1
    {
        get
        {
            return _colUser1;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colUser1 = value;
        }
    }

    internal virtual GridColumn colUser2
    {
        get
        {
            return _colUser2;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colUser2 = value;
        }
    }

    internal virtual GridColumn colUser3
    {
        get
        {
            return _colUser3;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colUser3 = value;
        }
    }

    internal virtual GridColumn colUser4
    {
        get
        {
            return _colUser4;
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _colUser4 = value;
        }
    }
}
}
