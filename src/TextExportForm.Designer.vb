#Region "Namespace Imports"

Imports System.ComponentModel
Imports System.Windows.Forms

#End Region ' Namespace Imports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextExportForm
#Region "Inherited Fields"


#End Region ' Inherited Fields

#Region "Constructor - Public Sub New()"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

#End Region ' Constructor - Public Sub New()

#Region "Windows Form Designer generated code"

    'Form overrides dispose to clean up the component list.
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
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TextExportForm))
        OKBut = New System.Windows.Forms.Button()
        CancelBut = New System.Windows.Forms.Button()
        WordLink = New System.Windows.Forms.CheckBox()
        DocList = New System.Windows.Forms.ListBox()
        SuspendLayout()
        ' OKBut
        OKBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        OKBut.Location = New System.Drawing.Point(354, 139)
        OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New System.Drawing.Size(78, 67)
        OKBut.TabIndex = 128
        OKBut.TabStop = False
        OKBut.Text = "OK"
        OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        OKBut.UseMnemonic = False
        OKBut.UseVisualStyleBackColor = True
        ' CancelBut
        CancelBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        CancelBut.Location = New System.Drawing.Point(13, 139)
        CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New System.Drawing.Size(78, 67)
        CancelBut.TabIndex = 127
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' WordLink
        WordLink.Location = New System.Drawing.Point(13, 34)
        WordLink.Name = "WordLink"
        WordLink.Size = New System.Drawing.Size(101, 55)
        WordLink.TabIndex = 125
        WordLink.Tag = ""
        WordLink.Text = "Link to word document:"
        WordLink.UseVisualStyleBackColor = True
        ' DocList
        DocList.FormattingEnabled = True
        DocList.ItemHeight = 14
        DocList.Location = New System.Drawing.Point(120, 14)
        DocList.Name = "DocList"
        DocList.Size = New System.Drawing.Size(311, 116)
        DocList.TabIndex = 129
        ' TextExportForm
        AutoScaleDimensions = New System.Drawing.SizeF(7F, 14F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ClientSize = New System.Drawing.Size(445, 218)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Controls.Add(WordLink)
        Controls.Add(DocList)
        Font = New System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "TextExportForm"
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Text = "Text export"
        ResumeLayout(False)

    End Sub
#End Region 'Windows Form Designer generated code

#Region "Inherited Instance Variables"


#End Region ' Inherited Instance Variables

#Region "Implementation Of Interface Variables"


#End Region ' Implementation Of Interface Variables

#Region "Shadows Sub-Routines (PUBLIC)"


#End Region ' Shadows Routines (PUBLIC)

#Region "Shadows Functions (PUBLIC)"


#End Region ' Shadows Functions (PUBLIC)

#Region "Overridden Sub-Routines (PROTECTED)"


#End Region ' Overridden Routines (PROTECTED)

#Region "Implementation Of Interface Sub-Routines (PUBLIC)"


#End Region ' Implementation Of Interface Routines (PUBLIC)

#Region "Interface Sub-Routines (PRIVATE)"


#End Region ' Interface Routines (PRIVATE)

#Region "Interface Functions (PRIVATE)"


#End Region ' Interface Functions (PRIVATE)

#Region "Interface Sub-Routines (PROTECTED)"


#End Region ' Interface Routines (PROTECTED)

#Region "Interface Functions (PROTECTED)"


#End Region ' Interface Functions (PROTECTED)

#Region "Interface Sub-Routines (INTERNAL)"


#End Region ' Interface Routines (INTERNAL)

#Region "Interface Functions (INTERNAL)"


#End Region ' Interface Functions (INTERNAL)

#Region "Public Control Variables"

    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents WordLink As System.Windows.Forms.CheckBox
    Friend WithEvents DocList As System.Windows.Forms.ListBox
#End Region ' Public Control Variables

#Region "Private Control Variables"


#End Region ' Private Control Variables


End Class
