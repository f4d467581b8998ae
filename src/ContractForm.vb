' A Windows Forms form that carries a large set of public fields with starting values, which other
' code can read or set directly. The constructor calls InitializeComponent, and Dispose frees the
' components container before the base form cleans up.
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Stays Nothing unless something assigns it, which is why Dispose checks it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Public ContractMode As Long = 0
    Public ServerName As String = StringDecoder.Decode("")
    Public IsEnabled As Boolean = False
    Public DatabaseName As String = StringDecoder.Decode("")
    Public UserName As String = StringDecoder.Decode("")
    Public Password As String = StringDecoder.Decode("")
    Public Level As Integer = 0
    Public Total As Long = 0
    Public IsLocked As Boolean = False
    Public AutoRefresh As Boolean = False
    Public IsReady As Boolean = True
    Public IsReadOnly As Boolean = False
    Public IsActive As Boolean = True
    Public IsSelected As Boolean = False
    Public IsExpanded As Boolean = True
    Public IsChecked As Boolean = False
    Public IsPinned As Boolean = False
    Public IsDirty As Boolean = False
    Public IsArchived As Boolean = False
    Public IsDeleted As Boolean = False
    Public IsSaved As Boolean = False
    Public IsLoaded As Boolean = False
    Public IsRunning As Boolean = False
    Public IsPaused As Boolean = False
    Public IsBusy As Boolean = False
    Public IsFlagged As Boolean = False
    Public IsMarked As Boolean = False
    Public IsQueued As Boolean = False
    Public IsSynced As Boolean = False
    Public IsOffline As Boolean = False
    ''' <summary>
    ''' VB gives the upper bound here, so this array has 501 elements, indexed 0 to 500.
    ''' </summary>
    Public Slots(500) As String
    Public HasPendingChanges As Boolean = False
    Public PositionId As Integer = 1
    Public Interval As Long = 1
    Public IsRecording As Boolean = False
    Public Amount As Decimal = 19
    Public IsCompressed As Boolean = False
    Public IsWrapped As Boolean = False
    Public BatchId As Integer = -1
    Public IsReady2 As Boolean = True
    Public IsDraft As Boolean = False
    Public IsPublic As Boolean = False
    Public AccessRights As Long = -1

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed parts are released only on an explicit Dispose call, not when disposing is
            ' False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is still disposed if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
