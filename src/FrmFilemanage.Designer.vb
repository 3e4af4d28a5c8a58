<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFilemanage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LvwFile As System.Windows.Forms.ListView
    Friend WithEvents ColName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnDelete As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFilemanage))
        Me.LvwFile = New System.Windows.Forms.ListView()
        Me.ColName = New System.Windows.Forms.ColumnHeader()
        Me.ColSize = New System.Windows.Forms.ColumnHeader()
        Me.ColDate = New System.Windows.Forms.ColumnHeader()
        Me.BtnDelete = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LvwFile
        '
        Me.LvwFile.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColName, Me.ColSize, Me.ColDate})
        resources.ApplyResources(Me.LvwFile, "LvwFile")
        Me.LvwFile.Name = "LvwFile"
        Me.LvwFile.FullRowSelect = True
        Me.LvwFile.HideSelection = False
        Me.LvwFile.UseCompatibleStateImageBehavior = False
        Me.LvwFile.View = System.Windows.Forms.View.Details
        '
        'ColName
        '
        resources.ApplyResources(Me.ColName, "ColName")
        Me.ColName.Name = "ColName"
        '
        'ColSize
        '
        resources.ApplyResources(Me.ColSize, "ColSize")
        Me.ColSize.Name = "ColSize"
        '
        'ColDate
        '
        resources.ApplyResources(Me.ColDate, "ColDate")
        Me.ColDate.Name = "ColDate"
        '
        'BtnDelete
        '
        resources.ApplyResources(Me.BtnDelete, "BtnDelete")
        Me.BtnDelete.Name = "BtnDelete"
        '
        'BtnClose
        '
        resources.ApplyResources(Me.BtnClose, "BtnClose")
        Me.BtnClose.Name = "BtnClose"
        '
        'FrmFilemanage
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnDelete)
        Me.Controls.Add(Me.LvwFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "FrmFilemanage"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
