' Builds a plain-text listing of the main form's tree of password entries, then prints it or
' exports it as a delimited file. On load the form walks formMain.tvwRoot recursively into
' txtOutput. Printing pages through txtOutput's lines, using PrintFrom to carry the position from
' one PrintPage event to the next. Export builds the whole text into ExportString first, then
' shows SaveFileDialog1, whose FileOk handler writes that string to the chosen file.
Imports System.Drawing.Printing
Imports System.io

Public Class print
    Inherits System.Windows.Forms.Form

    Dim mformMain As frmMain
    WithEvents docToPrint As New PrintDocument
    ''' <summary>
    ''' Holds the text built by exportPWDs until SaveFileDialog1_FileOk writes it, so it must be set
    ''' before the dialog is shown.
    ''' </summary>
    Dim ExportString As String
    ' The line of txtOutput that the next printed page starts with.
    Dim PrintFrom As Integer

    Public Sub New()
        InitializeComponent()

    End Sub

    Public Property formMain() As frmMain
        Get
            Return mformMain
        End Get
        Set(ByVal Value As frmMain)
            mformMain = Value
        End Set
    End Property

    ''' <summary>
    ''' formMain must be assigned before the form loads, because the listing is read from its tree
    ''' here. Each top-level node gets an unindented line, followed by everything beneath it.
    ''' </summary>
    Private Sub print_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim objNode As TreeNode
        For Each objNode In formMain.tvwRoot.Nodes
            Me.txtOutput.AppendText(objNode.Text & vbCrLf)
            Application.DoEvents()
            PrintNode(objNode)
        Next objNode
    End Sub

    ''' <summary>
    ''' Walks depth-first and converts every node below the top level to pwdclass. Each one gets its
    ''' text indented four spaces, username and password lines indented eight, and a blank line. It
    ''' returns no value.
    ''' </summary>
    Public Function PrintNode(ByVal thenode As TreeNode)
        Dim subnodes As TreeNode
        For Each subnodes In thenode.Nodes
            Me.txtOutput.AppendText("    " & subnodes.Text & vbCrLf)
            Dim objPwd As pwdclass = subnodes
            Me.txtOutput.AppendText("        USERNAME: " & objPwd.DecryptValue(objPwd.f3) & vbCrLf)
            Me.txtOutput.AppendText("        PASSWORD: " & objPwd.DecryptPwd & vbCrLf)
            Me.txtOutput.AppendText(vbCrLf)
            Application.DoEvents()
            PrintNode(subnodes)
        Next subnodes
    End Function

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case e.Button.Tag
            Case "print"
                PrintDialog1.AllowSomePages = True
                PrintDialog1.ShowHelp = True
                PrintDialog1.Document = docToPrint
                Dim res As DialogResult = PrintDialog1.ShowDialog()
                If res = DialogResult.OK Then
                    ' Resetting to the first line is what lets a second print job start from the
                    ' top rather than from where the last one ended.
                    PrintFrom = 0
                    docToPrint.Print()
                End If
            Case "export"
                exportPWDs()
            Case "options"
        End Select
    End Sub

    Private Sub document_PrintPage(ByVal sender As Object, _
                        ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
                        Handles docToPrint.PrintPage
        Dim thisFont As New Font("Arial", 12, FontStyle.Regular)
        ' Each page takes as many lines as fit in its margins; the rest goes on the next page.
        Dim lines As String() = Me.txtOutput.Lines
        ' For example, a margin height of 1000 and a font height of 18.5 give Floor(54.05) = 54
        ' lines per page. With 120 lines, the pages hold 54, 54 and 12 lines.
        Dim count As Integer = Math.Min(CInt(Math.Floor(e.MarginBounds.Height / thisFont.GetHeight(e.Graphics))), lines.Length - PrintFrom)
        e.Graphics.DrawString(String.Join(vbCrLf, lines, PrintFrom, count), thisFont, Brushes.Black, 10, 10)
        thisFont.Dispose()
        PrintFrom += count
        ' The print system keeps raising PrintPage until this is False, which happens once every
        ' line has been drawn.
        e.HasMorePages = PrintFrom < lines.Length
    End Sub

    Public Sub exportPWDs()
        Dim delimiter As String
        ' The checkboxes are tested in this order, and the first one checked sets the delimiter.
        If Me.cbTab.Checked = True Then
            delimiter = vbTab
        ElseIf Me.cbSemi.Checked = True Then
            delimiter = ";"
        ElseIf Me.cbComma.Checked = True Then
            delimiter = ","
        ElseIf Me.cbSpace.Checked = True Then
            delimiter = " "
        ElseIf Me.cbOther.Checked = True Then
            ' Other is accepted only when txtOther holds exactly one character. Any other length
            ' stops the export.
            If Len(Me.txtOther.Text) = 1 Then
                delimiter = Me.txtOther.Text
            Else
                MsgBox("Please specify a single character delimiter", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Else
            MsgBox("Please select a delimiter", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim retstring As String
        retstring = "CATEGORY" & delimiter & "DESCRIPTION" & delimiter & "USERNAME" & delimiter & "PASSWORD" & delimiter & "URL" & vbCrLf
        Dim objNode As TreeNode
        For Each objNode In formMain.tvwRoot.Nodes
            retstring = retstring & GetPWDinfo(objNode, delimiter)
        Next objNode
        ExportString = retstring
        Me.SaveFileDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Makes one row per direct child of tnode, with tnode's text as the category; deeper nodes are
    ''' not visited. A node with no children returns Nothing, which concatenates as empty text.
    ''' </summary>
    Public Function GetPWDinfo(ByVal tnode As TreeNode, ByVal del As String) As String
        Dim retstring As String
        Dim subnode As TreeNode
        For Each subnode In tnode.Nodes
            Dim objPwd As pwdclass = subnode
            retstring = retstring & Field(tnode.Text, del) & del & Field(objPwd.desc, del) & del & Field(objPwd.DecryptValue(objPwd.f3), del) & del & Field(objPwd.DecryptPwd, del) & del & Field(objPwd.URL, del) & vbCrLf
        Next
        GetPWDinfo = retstring
    End Function

    ' A value that holds the delimiter, a quote or a line break is quoted, its quotes doubled.
    Private Function Field(ByVal value As String, ByVal del As String) As String
        ' For example, with delimiter ",", a,b becomes "a,b", and He said "hi" becomes "He said
        ' ""hi""". Plain values and Nothing are returned unchanged.
        If value Is Nothing OrElse (Not value.Contains(del) AndAlso value.IndexOfAny({""""c, ControlChars.Cr, ControlChars.Lf}) < 0) Then Return value
        Return """" & value.Replace("""", """""") & """"
    End Function

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub cbOther_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbOther.CheckedChanged
        If Me.cbOther.Checked = True Then
            Me.txtOther.Enabled = True
        End If
    End Sub

    Private Sub SaveFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk
        ' FileMode.Create empties any existing file, so the seek to the end lands at position 0.
        ' WriteLine adds one more line break after the last row.
        Dim outFile As New FileStream(SaveFileDialog1.FileName, FileMode.Create, FileAccess.Write)
        Dim m_StreamWriter As New StreamWriter(outFile)
        m_StreamWriter.BaseStream.Seek(0, SeekOrigin.End)
        m_StreamWriter.WriteLine(ExportString)
        m_StreamWriter.Close()
    End Sub

    Private Sub btnExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExp.Click
        exportPWDs()
    End Sub
End Class
