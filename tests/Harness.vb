Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shows Form1 in a new folder that holds a copy of the shipped data, reaches its private members
''' by reflection, and closes every message box it opens, keeping "title: text" in Alerts.
''' </summary>
Public Class Harness
    Implements IDisposable

    Public ReadOnly Dir As String
    Public ReadOnly Form As Channel88.Form1
    Public ReadOnly Alerts As New List(Of String)
    Public Answer As DialogResult = DialogResult.OK
    Private ReadOnly watcher As New Timer With {.Interval = 20}
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <param name="demo">False turns the DEMO gate off for this run only.</param>
    ''' <param name="edit">Changes the copied data before the form loads it.</param>
    Public Sub New(Optional demo As Boolean = True, Optional edit As Action(Of String) = Nothing)
        Dir = Path.Combine(Path.GetTempPath(), "c88-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Dir)
        For Each fil In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            If fil.EndsWith(".telrenex") OrElse fil.EndsWith(".txt") Then File.Copy(fil, Path.Combine(Dir, Path.GetFileName(fil)))
        Next
        If edit IsNot Nothing Then edit(Dir)
        Environment.CurrentDirectory = Dir
        AddHandler watcher.Tick, AddressOf CloseAlerts
        watcher.Start()
        Form = New Channel88.Form1()
        If Not demo Then SetF("DEMO", False)
        Form.Show()
        Application.DoEvents()
    End Sub

    Private Sub CloseAlerts(sender As Object, e As EventArgs)
        For Each box As Form In Application.OpenForms
            If box.GetType().Name = "MessageBoxForm" AndAlso box.Visible Then
                Alerts.Add(box.Text & ": " & CStr(box.GetType().GetField("msgbox_text", Flags).GetValue(box)))
                box.DialogResult = Answer
                Exit For
            End If
        Next
    End Sub

    ''' <summary>A private field, or a control's WithEvents property.</summary>
    Public Function F(name As String) As Object
        Dim fi = GetType(Channel88.Form1).GetField(name, Flags)
        If fi IsNot Nothing Then Return fi.GetValue(Form)
        Return GetType(Channel88.Form1).GetProperty(name, Flags).GetValue(Form)
    End Function

    Public Sub SetF(name As String, value As Object)
        Dim fi = GetType(Channel88.Form1).GetField(name, Flags)
        fi.SetValue(Form, Convert.ChangeType(value, fi.FieldType))
    End Sub

    Public Function C(name As String) As Control
        Return CType(F(name), Control)
    End Function

    Public Function Lst(name As String) As ListBox
        Return CType(F(name), ListBox)
    End Function

    Public Function Items(name As String) As String()
        Return Lst(name).Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray()
    End Function

    Public Function Run(name As String, ParamArray args As Object()) As Object
        Return GetType(Channel88.Form1).GetMethod(name, Flags).Invoke(Form, args)
    End Function

    Public Sub Click(menu As String)
        CType(F(menu), MenuItem).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Picks a category, then a channel, then (from 0 up) a variant.</summary>
    Public Sub Pick(cat As Integer, chan As Integer, Optional var As Integer = -1)
        Lst("CatBox").SelectedIndex = cat
        Lst("ChNamBox").SelectedIndex = chan
        If var >= 0 Then Lst("ChVarBox").SelectedIndex = var
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        watcher.Stop()
        For Each frm In Application.OpenForms.Cast(Of Form).ToArray()
            frm.Close()
        Next
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(Dir, True)
    End Sub

End Class
