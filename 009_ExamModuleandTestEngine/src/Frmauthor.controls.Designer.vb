Partial Class Frmauthor
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "


    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdohotspot As System.Windows.Forms.RadioButton
    Friend WithEvents rdotestlet As System.Windows.Forms.RadioButton
    Friend WithEvents rdodndtype3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdodndtype2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdodndtype1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdomcma As System.Windows.Forms.RadioButton
    Friend WithEvents rdomcsa As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butexamconf As System.Windows.Forms.Button
    Friend WithEvents butreview As System.Windows.Forms.Button
    Friend WithEvents butimportques As System.Windows.Forms.Button
    Friend WithEvents butcategory As System.Windows.Forms.Button
    Friend WithEvents buteditdelete As System.Windows.Forms.Button
    Friend WithEvents butpreview As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents piclogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents dgaddcandgroup As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RdoFillnblanktype1 As System.Windows.Forms.RadioButton
    Friend WithEvents butviewlog As System.Windows.Forms.Button
    Friend WithEvents rdohtmltype As System.Windows.Forms.RadioButton
    Friend WithEvents rdopdftype As System.Windows.Forms.RadioButton
    Friend WithEvents lbldownloadexcelfile As System.Windows.Forms.LinkLabel
    Friend WithEvents butdeleteduplicates As System.Windows.Forms.Button
    Friend WithEvents butexportques As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents butaddnew As Button
    Friend WithEvents lblcurexam As Label
    Friend WithEvents lblexamname As Label
    Friend WithEvents lblcurserver As Label
    Friend WithEvents txtdescription As TextBox
#End Region
End Class
