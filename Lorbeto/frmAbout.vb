''' <summary>
''' The program's name and version, with an OK button.
''' </summary>
Public Class frmAbout

    Private cLog As clsLog

    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Public Sub New(ByVal Log As clsLog)
        InitializeComponent()
        cLog = Log
        ' The program is the assembly that asks for its About box, also where a host runs it.
        Dim Program As New ApplicationServices.AssemblyInfo(Reflection.Assembly.GetCallingAssembly())
        Me.Text = "About " & Program.ProductName
        lblProduct.Text = Program.ProductName & " " & Program.Version.ToString & vbCrLf & Program.CompanyName
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

End Class
