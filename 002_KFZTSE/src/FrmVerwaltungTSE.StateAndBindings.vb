Imports System.ComponentModel
Imports System.Security.Permissions
Imports NLog

Partial Public Class FrmVerwaltungTSE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared, so every instance of the form writes through one logger named after this class.
    ''' </summary>
    Private Shared ReadOnly _log As Logger = LogManager.GetCurrentClassLogger()


#Region "globale Variablen"
    Dim TSERemoteFirma_1 As String = ""
    Dim TSERemoteFirma_2 As String = ""
    Dim TSERemoteFirma_3 As String = ""
    Dim TSERemoteFirma_4 As String = ""
    Dim TSERemoteFirma_5 As String = ""
    Dim TSERemoteFirma_6 As String = ""
    Dim TSERemoteFirma_7 As String = ""
    Dim TSERemoteFirma_8 As String = ""
    Dim TSERemoteFirma_9 As String = ""
    Dim TSELogfileName As String = ""
    Dim TSELogfileLayout As String = ""
    Dim TSEIsEncrypted As Boolean = False
    Dim TSEDevelopStick As Boolean = False
    Dim ExportNumBytes As UInteger = 0
    Dim HashSettings As New SettingsHashtable
    Dim isInLoad As Boolean = False
    Dim dgvClientMaxRows As Integer = 5
    Dim benu() As String = New String() {"$wF", "%31"}
    'Client

    Private ExportCmdStr As String = "Export"
    Private ExportIsDelete As Boolean = False
    Dim BackWorkStat As String = ""
    Dim BackWorkText As String = ""
    Dim BackWorkEvent As String = ""
#End Region

    Public Sub New()
        InitializeComponent()
        ' Mono's binding follows no member path to a new object: the bindings with a path take the
        ' whole reply and read their member from it.
        BindNestedPaths(Me)
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, because on the finalizer
            ' path (disposing False) other managed objects must not be touched. The container
            ' stays Nothing when the designer adds no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form releases its window handle even when disposing
            ' the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.

    Private Sub BindNestedPaths(parent As Control)
        Dim nested As New List(Of Binding)
        CollectNestedBindings(parent, nested)
        ' All are removed before any is added again: in one pass Mono's Binding.Check fails (NullReferenceException).
        For Each b As Binding In nested
            b.Control.DataBindings.Remove(b)
        Next
        For Each b As Binding In nested
            Dim path As String() = b.BindingMemberInfo.BindingMember.Split("."c)
            Dim bound As New Binding(b.PropertyName, b.DataSource, "", True, DataSourceUpdateMode.Never)
            AddHandler bound.Format, Sub(sender As Object, e As ConvertEventArgs)
                                         Dim value As Object = e.Value
                                         For Each member As String In path
                                             If value IsNot Nothing Then value = CallByName(value, member, CallType.Get)
                                         Next
                                         ' A member the reply leaves out shows empty; MinimumDateTime is a picker's empty value.
                                         If value Is Nothing Then value = If(e.DesiredType Is GetType(Date), DateTimePicker.MinimumDateTime, If(e.DesiredType.IsValueType, Activator.CreateInstance(e.DesiredType), ""))
                                         e.Value = Convert.ChangeType(value, e.DesiredType)
                                     End Sub
            b.Control.DataBindings.Add(bound)
        Next
    End Sub

    Private Sub CollectNestedBindings(parent As Control, nested As List(Of Binding))
        For Each ctrl As Control In parent.Controls
            For Each b As Binding In ctrl.DataBindings
                If b.BindingMemberInfo.BindingPath <> "" Then nested.Add(b)
            Next
            CollectNestedBindings(ctrl, nested)
        Next
    End Sub

End Class
