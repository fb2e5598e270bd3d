Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of the form tests: the main window's default instance, shown, and a folder of the test's
''' own for .config files. Every open form is closed after the test.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected ReadOnly Main As Global.PMBusDebug.PMBusDebug = Global.PMBusDebug.My.MyProject.Forms.PMBusDebug
    Protected ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        Main.Show()
    End Sub

    Protected ReadOnly Property ConfigForm As frmPMBusConfig
        Get
            Return Global.PMBusDebug.My.MyProject.Forms.frmPMBusConfig
        End Get
    End Property

    ''' <summary>Writes a .config in the program's layout, name "PSU" and one output.</summary>
    Protected Function Config(ByVal address As Integer, ByVal ParamArray commands() As String) As String
        Dim path As String = IO.Path.Combine(Folder, "psu.config")
        IO.File.WriteAllLines(path, {"PSU", address.ToString(), "1"}.Concat(commands))
        Return path
    End Function

    ''' <summary>Loads a .config into the main window and ticks every row of both grids.</summary>
    Protected Sub Load(ByVal address As Integer, ByVal ParamArray commands() As String)
        Main.openConfiguration(Config(address, commands))
        For Each grid As DataGridView In {Main.dataReadWrite, Main.dataUsrMfrReadWrite}
            For row As Integer = 0 To grid.Rows.Count - 1
                grid.Item(0, row).Value = True
            Next
        Next
    End Sub

    ''' <summary>
    ''' Runs action while a Timer answers each modal dialog it opens: a MsgBox is closed and its
    ''' text kept, a file dialog gets fileName typed in and is accepted (closed when there is none).
    ''' </summary>
    Protected Shared Function Answer(ByVal action As Action, Optional ByVal fileName As String = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                If Not dialog.Modal Then Return
                Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                If text IsNot Nothing Then
                    messages.Add(text.GetValue(dialog))
                    dialog.Close()
                ElseIf fileName Is Nothing Then
                    dialog.Close()
                Else
                    Dim boxes = Descendants(dialog).OfType(Of ComboBox)()
                    boxes.First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                    CType(dialog.AcceptButton, Button).PerformClick()
                End If
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return messages
    End Function

    Private Shared Function Descendants(ByVal parent As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each child As Control In parent.Controls
            all.Add(child)
            all.AddRange(Descendants(child))
        Next
        Return all
    End Function

    ''' <summary>Calls an object's protected member, as a click, a key or the start would.</summary>
    Protected Shared Function Raise(ByVal target As Object, ByVal member As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(member, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Function

    ''' <summary>Types text into a value cell, as a user would, and gives the messages shown.</summary>
    Protected Shared Function Type(ByVal grid As DataGridView, ByVal row As Integer, ByVal text As String) As List(Of String)
        grid.CurrentCell = grid.Item(2, row)
        grid.BeginEdit(False)
        Raise(grid.EditingControl, "OnKeyDown", New KeyEventArgs(Keys.A))
        grid.EditingControl.Text = text
        Return Answer(Sub() grid.EndEdit())
    End Function

    ''' <summary>The text of one column, row 0 first.</summary>
    Protected Shared Function Column(ByVal grid As DataGridView, ByVal index As Integer) As String()
        Return Enumerable.Range(0, grid.Rows.Count).Select(Function(row) Convert.ToString(grid.Item(index, row).Value)).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Close()
        Next
        GlobalValue.Editconfiguration = False
        IO.Directory.Delete(Folder, True)
    End Sub

End Class
