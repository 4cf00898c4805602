' Declares the Windows Forms controls of one part of the partial form class frmPos_AltaArqueo as
' Friend WithEvents fields: picture boxes, group boxes, labels, buttons, one text box, three data
' grids and several grid column objects. No logic runs here. Each field starts as Nothing until an
' instance is assigned to it. Because of WithEvents, a method with a matching Handles clause is
' attached when a control is assigned and detached when the field is replaced.
Imports System.Math
Imports System.Security

Partial Public Class frmPos_AltaArqueo
   Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend makes each of these controls reachable from any code in the same assembly, not only
    ''' from this form.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents fraPes As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblVal1 As System.Windows.Forms.Label
    Friend WithEvents fraTec As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnEnter As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnPunto As System.Windows.Forms.Button
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    ''' <summary>
    ''' txtCve is the only editable text control among these fields. Every other input field
    ''' declared here is a Button.
    ''' </summary>
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents fraDls As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblVal2 As System.Windows.Forms.Label
    ''' <summary>
    ''' A DataGridView and its columns are separate members here. The grid and each of its column
    ''' objects declared below have to be assigned before the grid shows those columns.
    ''' </summary>
    Friend WithEvents grdDls As System.Windows.Forms.DataGridView
    Friend WithEvents fraDoc As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents grdDoc As System.Windows.Forms.DataGridView
    Friend WithEvents lblDes3 As System.Windows.Forms.Label
    Friend WithEvents lblCob1 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblDif3 As System.Windows.Forms.Label
    Friend WithEvents lblCob3 As System.Windows.Forms.Label
    Friend WithEvents lblCob2 As System.Windows.Forms.Label
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents lblSum2 As System.Windows.Forms.Label
    Friend WithEvents lblSum1 As System.Windows.Forms.Label
    Friend WithEvents lblSum3 As System.Windows.Forms.Label
    Friend WithEvents lblCaj As System.Windows.Forms.Label
    Friend WithEvents fraEse As System.Windows.Forms.GroupBox
    Friend WithEvents lblSum4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDif4 As System.Windows.Forms.Label
    Friend WithEvents lblCob4 As System.Windows.Forms.Label
    Friend WithEvents lblDes4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents grdEse As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDif As System.Windows.Forms.Label
    Friend WithEvents lblCob As System.Windows.Forms.Label
    Friend WithEvents lblDec As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTc As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDifEfe As System.Windows.Forms.Label
    Friend WithEvents lblCobEfe As System.Windows.Forms.Label
    Friend WithEvents lblDecEfe As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblDec2 As System.Windows.Forms.Label
    Friend WithEvents lblDec1 As System.Windows.Forms.Label
    Friend WithEvents lblCan3 As System.Windows.Forms.Label
    Friend WithEvents lblDec3 As System.Windows.Forms.Label
    Friend WithEvents lblCan2 As System.Windows.Forms.Label
    Friend WithEvents lblCan1 As System.Windows.Forms.Label
    Friend WithEvents lblCan4 As System.Windows.Forms.Label
    Friend WithEvents lblDec4 As System.Windows.Forms.Label
    ''' <summary>
    ''' These are column objects, not grids. A DataGridViewTextBoxColumn only displays cells after
    ''' it is added to a grid's Columns collection. A column can belong to only one grid at a time.
    ''' </summary>
    Friend WithEvents CanDoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesDoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValDoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DecDoc As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The numbered names do not show which grid owns these columns. Check each grid's Columns
    ''' collection before renaming or removing one of them. A Handles clause that names a removed
    ''' WithEvents field stops compiling.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' DesDls is declared apart from the other columns. Its position here says nothing about its
    ''' order in a grid, which depends only on when it is added to the Columns collection.
    ''' </summary>
    Friend WithEvents DesDls As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
