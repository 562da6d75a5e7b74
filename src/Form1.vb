' Declares the form's labels, check boxes, text boxes, buttons, grid columns, list view and column
' headers as Friend WithEvents fields of Form1, so that handlers with Handles clauses can bind to
' these controls.
Imports System.Net.Sockets
Imports System.Timers
Imports System.Security.Cryptography
Imports System.Management
Imports System.CodeDom.Compiler
Imports System.Text.Encoding


Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Threading.Thread
Imports System.Drawing.Bitmap
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field starts as Nothing and, being Friend, can be reached from any code in the same
    ''' assembly; assigning a control to a WithEvents field attaches any Handles-clause handlers to
    ''' it and detaches them from the control it held before.
    ''' </summary>
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents CheckBox142 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox102 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox122 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    ''' <summary>
    ''' These DataGridViewTextBoxColumn fields only hold column objects; a column shows in a grid
    ''' only once it is added to a DataGridView's Columns collection, and it displays its cell
    ''' values as text.
    ''' </summary>
    Friend WithEvents MidColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JnameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WebsumColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PercentColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StatusColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StarttimeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EndtimeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JobColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' ColumnHeader objects give a ListView its columns once they are added to its Columns
    ''' collection, and the columns are visible only when the ListView's View is Details.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
End Class
