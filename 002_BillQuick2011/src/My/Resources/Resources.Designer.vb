Namespace My.Resources

    ''' <summary>
    ''' The program's texts and pictures, from Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("BillQuick2011.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property AddLogo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddLogo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AddNew() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddNew"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property APMessage() As String
            Get
                Return ResourceManager.GetString("APMessage")
            End Get
        End Property

        Friend ReadOnly Property ApplicationName() As String
            Get
                Return ResourceManager.GetString("ApplicationName")
            End Get
        End Property

        Friend ReadOnly Property Apply() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Apply"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ApplyNow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ApplyNow"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Approve() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Approve"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Approve_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Approve_16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AutoComplete_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AutoComplete_16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AutoFit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AutoFit"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AutoRefresh() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AutoRefresh"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Back() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Back"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BasicMessage() As String
            Get
                Return ResourceManager.GetString("BasicMessage")
            End Get
        End Property

        Friend ReadOnly Property BestFit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BestFit"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BillCredit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BillCredit"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Bold16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Bold16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Browse16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Browse16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Bullets16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Bullets16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Calendar16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Calendar16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cancel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cancel"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CenterAlign16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CenterAlign16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Change() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Change"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ChangePassword() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ChangePassword"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ClearAll() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ClearAll"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Client() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Client"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Clone() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Clone"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Close() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Close"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CloseGray() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CloseGray"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CompanyName() As String
            Get
                Return ResourceManager.GetString("CompanyName")
            End Get
        End Property

        Friend ReadOnly Property Copy16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Copy16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Copy24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Copy24x24"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CreditCard() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CreditCard"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cut16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cut16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Details() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Details"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DropDown17x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DropDown17x17"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("edit"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EditSmall16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditSmall16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Email() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Email"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EmailSales() As String
            Get
                Return ResourceManager.GetString("EmailSales")
            End Get
        End Property

        Friend ReadOnly Property Employee() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Employee"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Excel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Excel"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Filter() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Filter"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FilterbySelection() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FilterbySelection"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Forward_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Forward_16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ForwardMsg() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ForwardMsg"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property General() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("General"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Help() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Help"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HowDoI17x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HowDoI17x17"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Italics16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Italics16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Journal_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Journal_16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Journalentries() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Journalentries"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Layout() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Layout"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LeftAlign() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LeftAlign"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LinkFiles() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LinkFiles"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LiteMessage() As String
            Get
                Return ResourceManager.GetString("LiteMessage")
            End Get
        End Property

        Friend ReadOnly Property LoginScreen() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LoginScreen"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Messages() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Messages"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MoveDown() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MoveDown"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MoveUp() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MoveUp"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MsgDataDeleted() As String
            Get
                Return ResourceManager.GetString("MsgDataDeleted")
            End Get
        End Property

        Friend ReadOnly Property MsgDataUpdated() As String
            Get
                Return ResourceManager.GetString("MsgDataUpdated")
            End Get
        End Property

        Friend ReadOnly Property MsgPermissions() As String
            Get
                Return ResourceManager.GetString("MsgPermissions")
            End Get
        End Property

        Friend ReadOnly Property MsgSaveChanges() As String
            Get
                Return ResourceManager.GetString("MsgSaveChanges")
            End Get
        End Property

        Friend ReadOnly Property MsgSaveChangesPrevious() As String
            Get
                Return ResourceManager.GetString("MsgSaveChangesPrevious")
            End Get
        End Property

        Friend ReadOnly Property Next1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Next1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property oK() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("oK"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Paste16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Paste16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Paste24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Paste24x24"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Paste_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Paste_16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PhoneSales() As String
            Get
                Return ResourceManager.GetString("PhoneSales")
            End Get
        End Property

        Friend ReadOnly Property PhoneTollFree() As String
            Get
                Return ResourceManager.GetString("PhoneTollFree")
            End Get
        End Property

        Friend ReadOnly Property PrintReport() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PrintReport"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ProductAppendCode() As String
            Get
                Return ResourceManager.GetString("ProductAppendCode")
            End Get
        End Property

        Friend ReadOnly Property ProductCode() As String
            Get
                Return ResourceManager.GetString("ProductCode")
            End Get
        End Property

        Friend ReadOnly Property Project() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Project"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ProMessage() As String
            Get
                Return ResourceManager.GetString("ProMessage")
            End Get
        End Property

        Friend ReadOnly Property QuickBooks() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("QuickBooks"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property reconcile() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("reconcile"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Redo_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Redo_16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Register() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Register"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Reject_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Reject_16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Restore() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Restore"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Reverseselect() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Reverseselect"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Reviewer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Reviewer"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RightAlign16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RightAlign16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Select1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Select1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectAll() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectAll"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SendTo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SendTo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SendToQB() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SendToQB"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Show() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Show"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SpellCheck16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SpellCheck16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property StrikeOut16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("StrikeOut16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property submit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("submit"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Submit_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Submit_16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ThisWizardAlreadyOpen() As String
            Get
                Return ResourceManager.GetString("ThisWizardAlreadyOpen")
            End Get
        End Property

        Friend ReadOnly Property Timecard() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Timecard"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Tools() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tools"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Underline16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Underline16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Undo16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Undo16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Undo24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Undo24x24"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UnSelectAll() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("UnSelectAll"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Validate() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Validate"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property vendor() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("vendor"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VendorBills() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VendorBills"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ViewTE() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ViewTE"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WebSite() As String
            Get
                Return ResourceManager.GetString("WebSite")
            End Get
        End Property

        Friend ReadOnly Property WorkFlow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WorkFlow"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WriteChecks() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WriteChecks"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
