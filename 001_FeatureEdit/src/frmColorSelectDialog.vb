' Lets the user choose a background color for a grid header cell from every KnownColor value. The
' constructor keeps the cell and builds the color list. OnLoad then fills the tree with one node
' per color, in list order, and preselects the cell's current color. Selecting a node previews the
' color in the panel and label. OK copies the panel's color back into the cell's style.
Option Explicit On
Option Strict On

Imports System.Drawing
Imports System.Windows.Forms.DataGridView
Imports System.Drawing.Drawing2D

Namespace FeatureEdit
Public Class frmColorSelectDialog

#Region "Declarations"

    Private m_CurHeaderCell As DataGridViewHeaderCell
    Private m_ListKnownColors As New List(Of KnownColor)

#End Region

#Region "Constructor"

    Public Sub New(ByRef CurHeaderCell As DataGridViewHeaderCell)
        Try
            InitializeComponent()
            m_CurHeaderCell = CurHeaderCell

            ' The list order must match the order in which OnLoad adds nodes, because
            ' TV_AfterSelect maps a node's index straight back into this list.
            m_ListKnownColors = GetKnownColors()
        Catch ex As Exception
            GenericExeptionMessage(ex, "New")
        End Try
    End Sub

    Protected Overrides Sub OnLoad(e As System.EventArgs)
        Try
            MyBase.OnLoad(e)

            Me.TV.Nodes.Clear()

            For Each kc As KnownColor In m_ListKnownColors
                Dim TN As New TreeNode
                With TN
                    ' Padding to 30 characters widens the node text, so the node's back color
                    ' fills a wider swatch.
                    .Text = kc.ToString.PadRight(30)
                    .ToolTipText = kc.ToString
                    .BackColor = Drawing.Color.FromKnownColor(kc)
                End With

                Me.TV.Nodes.Add(TN)

                ' ToKnownColor returns zero for a color that is not a known color, so no node
                ' matches and nothing is preselected. A match also raises AfterSelect, which fills
                ' the preview.
                If kc = m_CurHeaderCell.Style.BackColor.ToKnownColor Then
                    Me.TV.SelectedNode = TN
                End If

            Next

        Catch ex As Exception
            GenericExeptionMessage(ex, "OnLoad")
        End Try
    End Sub

#End Region

#Region "Methods"

    Private Function GetKnownColors() As List(Of KnownColor)
        ' On failure the function returns Nothing, and OnLoad's loop then throws and reports the
        ' error.
        GetKnownColors = Nothing
        Try
            Dim kcc As Array = System.Enum.GetValues(GetType(KnownColor))

            Dim ListKnownColors = New List(Of KnownColor)

            For Each tkc As KnownColor In kcc
                ListKnownColors.Add(tkc)
            Next

            GetKnownColors = ListKnownColors
        Catch ex As Exception
            GenericExeptionMessage(ex, "GetKnownColors")
        End Try
    End Function

    Private Sub DisplayKnownColors(ByVal e As System.Windows.Forms.PaintEventArgs)
        Me.Size = New Size(650, 550)
        Dim kcc As Array = System.Enum.GetValues(GetType(KnownColor))
        Dim kc((kcc.Length)) As KnownColor
        Array.Copy(kcc, kc, kcc.Length)

        Dim X As Single = 10
        Dim Y As Single
        Dim i As Integer

        For i = 0 To kc.Length - 1
            ' Every 30th entry starts a new column 105 pixels to the right, at Y = 15, so entries
            ' 0 to 29 stack at X = 10 in 15-pixel steps.
            If (i > 0) And ((i Mod 30 = 0)) Then
                X += 105
                Y = 15
            Else
                Y += 15
            End If

            Dim sb As New SolidBrush(Color.FromName(kc(i).ToString))
            e.Graphics.DrawString(kc(i).ToString, Me.Font, sb, X, Y)
            sb.Dispose()
        Next
    End Sub

#End Region

    Private Sub TV_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TV.AfterSelect
        Try
            Dim CurColor As Color = Drawing.Color.FromKnownColor(m_ListKnownColors.Item(e.Node.Index))

            Me.Panel1.BackColor = CurColor
            Me.Lbl_Color.Text = CurColor.Name

        Catch ex As Exception
            GenericExeptionMessage(ex, "TV_AfterSelect")
        End Try
    End Sub

    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        Try
            ' The cell's color is taken from the preview panel, not from the tree's selection.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            m_CurHeaderCell.Style.BackColor = Me.Panel1.BackColor

        Catch ex As Exception
            GenericExeptionMessage(ex, "Btn_Ok_Click")
        End Try
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

End Class
End Namespace
