Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Ribbon

' Option check boxes, settings fields and window helpers of the main form that the other parts read.
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses in any part of the partial class can bind to
    ''' these boxes; the numbering runs 00 to 07 and then jumps to 30.
    ''' </summary>
    Friend WithEvents OptionCheckBox00 As KryptonCheckBox
    Friend WithEvents OptionCheckBox01 As KryptonCheckBox
    Friend WithEvents OptionCheckBox02 As KryptonCheckBox
    Friend WithEvents OptionCheckBox03 As KryptonCheckBox
    Friend WithEvents OptionCheckBox04 As KryptonCheckBox
    Friend WithEvents OptionCheckBox05 As KryptonCheckBox
    Friend WithEvents OptionCheckBox06 As KryptonCheckBox
    Friend WithEvents OptionCheckBox07 As KryptonCheckBox
    Friend WithEvents OptionCheckBox30 As KryptonCheckBox
    Friend WithEvents rgrechnungenpage As KryptonPage
    Friend WithEvents zebupb As System.Windows.Forms.ProgressBar
    Friend WithEvents nvstammgroup As KryptonGroupBox
    Friend WithEvents ribversand As KryptonRibbonGroupButton
    Friend WithEvents dvlsidneu As KryptonTextBox

    ''' <summary>
    ''' CurrentRecord is public and read by the other parts, while datenhilfe is a second
    ''' InvoiceRecord field visible only inside this class.
    ''' </summary>
    Public CurrentRecord As InvoiceRecord
    Private datenhilfe As InvoiceRecord
    Public ContractNumber As String = ""
    Public RecordNumber As Long = 0
    ''' <summary>
    ''' The counters start from different defaults: -1 here, 1 for textfilefakwaynr and 0 for the
    ''' rest. Code that reads them before any assignment sees exactly those values.
    ''' </summary>
    Public textfileway As Long = -1
    Public textfilefakwaynr As Long = 1
    Public textfileneuesagent As Boolean = False
    Public equipmentid As Long = 0
    ''' <summary>
    ''' Date.Today is taken once, when the form instance is constructed. The default therefore stays
    ''' the construction date even if the form stays open past midnight.
    ''' </summary>
    Public SelectedInvoiceDate As Date = Date.Today
    Public aktmand As String = ""
    Public CustomerFilter As String = ""
    Public ContactTable As String = ""
    ''' <summary>
    ''' ErrorOutputMode starts at 1 rather than 0, and LogRetentionDays below starts at 30. Both
    ''' keep these defaults until some code assigns them.
    ''' </summary>
    Public ErrorOutputMode As Integer = 1
    Public CurrentImportId As Long = 0
    Public CurrentInvoiceNumber As Long = 0
    Public CurrentInvoiceId As Long = 0
    Public CurrentIssue As Long = 0
    Public CurrentUserName As String = ""
    Public filtertabelle As String = ""
    Public filteraktbuch As Long = 0
    Public filteruser As String = ""
    Public filterAktiv As Boolean = False
    Public sortaktuser As Long = 0
    Public kundentyp As Integer = 0
    Public name_autostart As Integer = 0
    Public WorkingFolder As String = ""
    Public TempDirectory As String = ""
    Public aktiveskonto As Integer = 0
    Public DatabaseMode As Integer = 0
    Public ende As Boolean = False
    Public fjt As Integer = 0
    Public fka As String = ""
    Public FullVersion As String = ""
    Public LogRetentionDays As Integer = 30
    Public AutoPositionsQuery As String = ""
    Public CopyFromExisting As Boolean = False
    Public DefaultRate As String = ""
    Public keyloadattemp As Boolean = False
    Public kundegeladen As Boolean = False
    Public LsLvRgOption As Boolean = False
    ''' <summary>
    ''' The mail fields all start empty; SupportMailAddress is the only one with a non-empty
    ''' default.
    ''' </summary>
    Public MailServer As String = ""
    Public MailUser As String = ""
    Public MailPassword As String = ""
    Public MailSender As String = ""
    Public SupportMailAddress As String = "support@localhost"

    Public InstanceName As String = ""
    Public PublisherName As String = ""
    Public PublisherLocation As String = ""
    Public LastUserId As Long = 0
    Public PaymentTermsId As Long = 0
    Public PieChartEnabled As Boolean = False
    Public ReversalIntervalFrom As String = ""
    Public ReversalIntervalTo As String = ""
    Public ControlText As String = ""
    Public AccountFillChar As String = ""

    ' Registry names of the database settings.
    Public Const hivepath As String = "SOFTWARE\Invoicing\Server"
    ''' <summary>
    ''' The trailing backslash lets a subkey or value name be joined directly, so xuserroot &amp;
    ''' name gives the hive path, a separator and then the name.
    ''' </summary>
    Public Const xuserroot As String = hivepath & "\"
    ''' <summary>
    ''' The stored value names do not match these constant names. When tracing where a setting
    ''' lives, search for the literal string rather than the constant.
    ''' </summary>
    Public Const xinstanz As String = "standardzeilenbez"
    Public Const xservername As String = "auftragskonf"
    Public Const xdatabase As String = "rechnungskonf"
    Public Const xpasswort As String = "dbuserpassword"
    ''' <summary>
    ''' This cannot be a Const because its value comes from StringDecoder.Decode at run time. As
    ''' Shared ReadOnly it is decoded once, when the class is first initialised, and shared by every
    ''' form instance.
    ''' </summary>
    Public Shared ReadOnly xuser As String = StringDecoder.Decode("qŰɧͳ")
    Private Const xeinsystemjanein As String = "ja"

    ' Print-template settings (ContractForm.OrderDeliveryInvoiceTemplates).
    Private Shared ReadOnly fld15 As String = StringDecoder.Decode("`Ĳ")
    Private Shared ReadOnly fld16 As String = StringDecoder.Decode("`İ")
    Private Shared ReadOnly fld17 As String = StringDecoder.Decode("`ĳ")
    Private Shared ReadOnly fld18 As String = StringDecoder.Decode("`ķ")
    Private Shared ReadOnly fld19 As String = StringDecoder.Decode("`Ķ")
    Private Shared ReadOnly fld20 As String = StringDecoder.Decode("`ĵ")
    Private Shared ReadOnly fld21 As String = StringDecoder.Decode("`Ĵ")
    Private Shared ReadOnly fld22 As String = StringDecoder.Decode("`Ĺ")
    Private Const fld23 As String = "ιιδ"
    Private Const fkab As String = "fkab"
    Private Const lvidlv As String = "lvidlv"
    Private Const sein As String = "sein"

    ' Article editor (ContractForm.MasterDataLeaveAndArticleSave).
    Private Const BIFilter As String = "Bilder (*.jpg;*.png;*.bmp;*.gif)|*.jpg;*.png;*.bmp;*.gif"
    Private Const BITitle As String = "Bild laden"
    ''' <summary>
    ''' Fragments like this one close a quoted value and start the next condition. For example,
    ''' getAnzArtikelFID &amp; "A1" &amp; andArikelOhneID &amp; 7 gives SELECT COUNT(*) FROM artikel
    ''' WHERE artikelnummer='A1' AND ID&lt;&gt;7, which counts other articles with the same number.
    ''' </summary>
    Private Const andArikelOhneID As String = "' AND ID<>"
    ''' <summary>
    ''' This closes the previous quote and opens a new one, so the caller must append the firm value
    ''' and then nextfeld to close the literal.
    ''' </summary>
    Private Const andFirmaID As String = "' AND ISNULL(firma, 0)='"
    Private Const andernbutton As String = "Ändern"
    Private Const articlenamenotset As String = "Bitte geben Sie einen Artikelnamen ein."
    Private Const artikelneudruecken As String = " *"
    Private Const artikelneuspeichern As String = "Änderungen am Artikel sind nicht gespeichert. Trotzdem schließen?"
    Private Const artikelnrbesetzt As String = "Die Artikelnummer ist leer oder schon vergeben."
    Private Const bildzugross As String = "Das Bild ist zu groß (höchstens 50 kB)."
    Private Const frmhinweis As String = "Hinweis"
    ''' <summary>
    ''' Each get... prefix ends with an open quote, so a lookup is built as prefix &amp; name &amp;
    ''' nextfeld. A name that itself contains a quote must have it doubled first, as the shipping
    ''' group save does with Replace.
    ''' </summary>
    Private Const getAnzArtikelFID As String = "SELECT COUNT(*) FROM artikel WHERE artikelnummer='"
    Private Const getArtikelgruppeid As String = "SELECT id FROM artikelgruppe WHERE name='"
    ''' <summary>
    ''' Unlike the other lookups, this one ends at ID= with no quote, so the numeric id is appended
    ''' bare. ISNULL makes an article with no firm read as 0.
    ''' </summary>
    Private Const getFirmaID As String = "SELECT ISNULL(firma, 0) FROM artikel WHERE ID="
    Private Const getLaufzeitId As String = "SELECT ID FROM altlaufzeitartikel WHERE name='"
    Private Const getUmstId As String = "SELECT id FROM mwst WHERE name='"
    Private Const getVKarzid As String = "SELECT id FROM versandgruppe WHERE name='"
    Private Const keinBildLiteral As String = "nicht vorhanden"
    Private Const nextfeld As String = "'"
    ''' <summary>
    ''' ISNULL(firma, 0) leaves a set firma unchanged and turns only a NULL into 0, for the article
    ''' number appended after the quote.
    ''' </summary>
    Private Const updateArtGruppeID As String = "UPDATE artikel SET firma = ISNULL(firma, 0) WHERE artikelnummer='"
    Private Const updateArtikel As String = "UPDATE artikel SET artikelnummer='"
    ''' <summary>
    ''' The correlated subquery copies the rate of the mwst row whose id equals artikel.mwst_id, so
    ''' it must run after mwst_id is saved. If no mwst row matches, the subquery yields NULL and
    ''' artikel.mwst becomes NULL.
    ''' </summary>
    Private Const updateArtikelMwst As String = "UPDATE artikel SET mwst = (SELECT m.mwst FROM mwst m WHERE m.id = artikel.mwst_id) WHERE ID = @id" ' the readers take the rate from artikel.mwst (R2 and R3)

    ' Dispatch (ContractForm.SingleAndBundleShipmentSend).
    Private Const nvp As String = ""
    Private Const nvx As String = ""
    Private Const nvy As String = ""
    Private Const nvz As String = ""
    Private Const nwc As String = ""
    Private Const nwd As String = ""
    Private Const nwe As String = ""
    Private Const nwq As String = ""
    Private Const nwx As String = ""
    Private Const nxn As String = ""
    Private Const nxq As String = ""
    Private Const nxr As String = ""
    Private Const nxu As String = ""
    Private Const nxv As String = ""
    Private Const nxw As String = ""
    Private Const nxx As String = ""
    Private Const nxz As String = ""
    Private Const nya As String = ""

    ' Article combos of the contract offer (ContractForm.ContractOfferArticleInputs).
    Private Const agl As String = ""
    Private Const art As String = ""
    Private Const brd As String = ""
    Private Const bsn As String = ""
    Private Const cns As String = ""
    Private Const nen As String = ""
    Private Const prt As String = ""
    Private Const rle As String = ""
    Private Const vaa As String = ""
    Private Const vsp As String = ""


    ' Mono keeps the window disabled when the form is enabled again after it was disabled while loading (ReportError, login): enable its window here.
    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        MyBase.OnEnabledChanged(e)
        Dim platform As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI")
        ' IsHandleCreated is checked before Handle is read, because reading Handle on a form whose
        ' window does not exist yet would create it.
        If Enabled AndAlso IsHandleCreated AndAlso platform IsNot Nothing Then
            platform.GetMethod("EnableWindow", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(Nothing, New Object() {Handle, True})
        End If
    End Sub

    ' Drags the borderless window by its header (ContractForm.StartupSplashAndTitleBar): the window is moved here, no Windows DLL being at hand.
    Private Sub ReleaseCapture()
        ' Clearing Capture releases only the mouse capture held by the form itself.
        Capture = False
    End Sub

    ''' <summary>
    ''' Only the pair &amp;HA1 and 2 is acted on. hWnd and lParam are ignored, and every call
    ''' returns 0 whatever the message.
    ''' </summary>
    Private Function SendMessage(ByVal hWnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByRef lParam As Long) As Integer
        ' &HA1 with 2: the header is dragged like a caption; the window follows the mouse until the button is released.
        If msg = &HA1 AndAlso wParam = 2 Then
            ' The grab offset keeps the point under the cursor fixed. With the cursor at (500,
            ' 300) and the form at (400, 250) the offset is (100, 50); a cursor later at (600,
            ' 320) puts the form at (500, 270).
            Dim offset As New Point(Cursor.Position.X - Left, Cursor.Position.Y - Top)
            ' The loop polls the static mouse state on the UI thread, and DoEvents keeps painting
            ' and input flowing. It ends as soon as the state is anything but the left button
            ' alone, so pressing a second button also ends the drag.
            While MouseButtons = MouseButtons.Left
                Location = New Point(Cursor.Position.X - offset.X, Cursor.Position.Y - offset.Y)
                Application.DoEvents()
            End While
        End If
        Return 0
    End Function
End Class
