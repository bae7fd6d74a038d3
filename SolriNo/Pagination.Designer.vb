<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Pagination
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Pagination))
        Me.PaginationNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.PaginationSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.totalPages = New System.Windows.Forms.ToolStripLabel()
        Me.firstPage = New System.Windows.Forms.ToolStripButton()
        Me.previousPage = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.pageNumber = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.nextPage = New System.Windows.Forms.ToolStripButton()
        Me.lastPage = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.pageSize = New System.Windows.Forms.ToolStripComboBox()
        CType(Me.PaginationNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PaginationNavigator.SuspendLayout()
        CType(Me.PaginationSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PaginationNavigator
        '
        Me.PaginationNavigator.AddNewItem = Nothing
        Me.PaginationNavigator.BindingSource = Me.PaginationSource
        Me.PaginationNavigator.CountItem = Me.totalPages
        Me.PaginationNavigator.DeleteItem = Nothing
        Me.PaginationNavigator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PaginationNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PaginationNavigator.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.PaginationNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.firstPage, Me.previousPage, Me.BindingNavigatorSeparator, Me.pageNumber, Me.totalPages, Me.BindingNavigatorSeparator1, Me.nextPage, Me.lastPage, Me.BindingNavigatorSeparator2, Me.ToolStripLabel1, Me.pageSize})
        Me.PaginationNavigator.Location = New System.Drawing.Point(0, 0)
        Me.PaginationNavigator.MoveFirstItem = Me.firstPage
        Me.PaginationNavigator.MoveLastItem = Me.lastPage
        Me.PaginationNavigator.MoveNextItem = Me.nextPage
        Me.PaginationNavigator.MovePreviousItem = Me.previousPage
        Me.PaginationNavigator.Name = "PaginationNavigator"
        Me.PaginationNavigator.PositionItem = Me.pageNumber
        Me.PaginationNavigator.Size = New System.Drawing.Size(988, 30)
        Me.PaginationNavigator.TabIndex = 32
        Me.PaginationNavigator.Text = "BindingNavigator1"
        '
        'totalPages
        '
        Me.totalPages.Name = "totalPages"
        Me.totalPages.Size = New System.Drawing.Size(35, 27)
        Me.totalPages.Text = "of {0}"
        Me.totalPages.ToolTipText = "Total number of items"
        '
        'firstPage
        '
        Me.firstPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.firstPage.Image = CType(resources.GetObject("firstPage.Image"), System.Drawing.Image)
        Me.firstPage.Name = "firstPage"
        Me.firstPage.RightToLeftAutoMirrorImage = True
        Me.firstPage.Size = New System.Drawing.Size(24, 27)
        Me.firstPage.Text = "Move first"
        '
        'previousPage
        '
        Me.previousPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.previousPage.Image = CType(resources.GetObject("previousPage.Image"), System.Drawing.Image)
        Me.previousPage.Name = "previousPage"
        Me.previousPage.RightToLeftAutoMirrorImage = True
        Me.previousPage.Size = New System.Drawing.Size(24, 27)
        Me.previousPage.Text = "Move previous"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 30)
        '
        'pageNumber
        '
        Me.pageNumber.AccessibleName = "Position"
        Me.pageNumber.AutoSize = False
        Me.pageNumber.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.pageNumber.Name = "pageNumber"
        Me.pageNumber.Size = New System.Drawing.Size(50, 23)
        Me.pageNumber.Text = "0"
        Me.pageNumber.ToolTipText = "Current position"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 30)
        '
        'nextPage
        '
        Me.nextPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.nextPage.Image = CType(resources.GetObject("nextPage.Image"), System.Drawing.Image)
        Me.nextPage.Name = "nextPage"
        Me.nextPage.RightToLeftAutoMirrorImage = True
        Me.nextPage.Size = New System.Drawing.Size(24, 27)
        Me.nextPage.Text = "Move next"
        '
        'lastPage
        '
        Me.lastPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.lastPage.Image = CType(resources.GetObject("lastPage.Image"), System.Drawing.Image)
        Me.lastPage.Name = "lastPage"
        Me.lastPage.RightToLeftAutoMirrorImage = True
        Me.lastPage.Size = New System.Drawing.Size(24, 27)
        Me.lastPage.Text = "Move last"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(58, 27)
        Me.ToolStripLabel1.Text = "Page size:"
        '
        'pageSize
        '
        Me.pageSize.DropDownWidth = 80
        Me.pageSize.Items.AddRange(New Object() {"10", "25", "50", "100"})
        Me.pageSize.Name = "pageSize"
        Me.pageSize.Size = New System.Drawing.Size(80, 30)
        '
        'Pagination
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PaginationNavigator)
        Me.Name = "Pagination"
        Me.Size = New System.Drawing.Size(988, 30)
        CType(Me.PaginationNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PaginationNavigator.ResumeLayout(False)
        Me.PaginationNavigator.PerformLayout()
        CType(Me.PaginationSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PaginationNavigator As BindingNavigator
    Friend WithEvents totalPages As ToolStripLabel
    Friend WithEvents firstPage As ToolStripButton
    Friend WithEvents previousPage As ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As ToolStripSeparator
    Friend WithEvents pageNumber As ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As ToolStripSeparator
    Friend WithEvents nextPage As ToolStripButton
    Friend WithEvents lastPage As ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents pageSize As ToolStripComboBox
    Friend WithEvents PaginationSource As BindingSource
End Class
