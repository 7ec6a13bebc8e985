Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Windows.Interop

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPurImportSetting
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every WithEvents field is compiled as a property. Assigning a different control moves each
    ''' Handles-clause handler from the old control to the new one, and assigning Nothing detaches
    ''' them. Friend access lets other code in the same assembly reach these controls directly, so
    ''' renaming or retyping one can break callers outside this form.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' StatusStrip derives from ToolStrip, so whatever it displays lives in its Items collection as
    ''' ToolStripItem objects rather than as child controls, and a search of Controls will not find
    ''' them.
    ''' </summary>
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' Panel1, Panel2 and Panel6 are plain containers; moving a control between them changes its
    ''' Parent, and with it the origin that its Location is measured from and the area it docks
    ''' within.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' SplitContainer exposes its two halves through its own Panel1 and Panel2 properties; those
    ''' are different objects from the form-level Panel1 and Panel2 fields declared just above, so
    ''' code must say which one it means, for example SplitContainer1.Panel1 versus Me.Panel1.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnclose As System.Windows.Forms.Button
    Friend WithEvents btnaccept As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Every TextBox here returns its contents as a String, so any number typed into one has to be
    ''' parsed by the code that reads it; a blank or non-numeric entry makes a strict conversion
    ''' like CDec throw, while Val returns 0 for it instead.
    ''' </summary>
    Friend WithEvents txtFooter As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtExcise As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtCashdisc As System.Windows.Forms.TextBox
    Friend WithEvents txtFreight As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtProdTax As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtProdDisc As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtGross As System.Windows.Forms.TextBox
    Friend WithEvents txttotal As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txttax As System.Windows.Forms.TextBox
    Friend WithEvents txthsncode As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtScheme As System.Windows.Forms.TextBox
    Friend WithEvents txtdiscount As System.Windows.Forms.TextBox
    Friend WithEvents txtSdisc As System.Windows.Forms.TextBox
    Friend WithEvents txtcolor As System.Windows.Forms.TextBox
    Friend WithEvents txtsize As System.Windows.Forms.TextBox
    Friend WithEvents txtprate As System.Windows.Forms.TextBox
    Friend WithEvents txtsalerate As System.Windows.Forms.TextBox
    Friend WithEvents txtmrp As System.Windows.Forms.TextBox
    Friend WithEvents txtqty As System.Windows.Forms.TextBox
    Friend WithEvents txtbatchno As System.Windows.Forms.TextBox
    Friend WithEvents txtgroup As System.Windows.Forms.TextBox
    Friend WithEvents txtpname As System.Windows.Forms.TextBox
    Friend WithEvents txtpno As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A ComboBox reports SelectedIndex as -1 and SelectedItem as Nothing while no entry is chosen,
    ''' so code that reads combofiletype, cmbSel or cmbSelDtFormat has to handle that state before
    ''' using the value.
    ''' </summary>
    Friend WithEvents combofiletype As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtHeading As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtgstin As System.Windows.Forms.TextBox
    Friend WithEvents txtcity As System.Windows.Forms.TextBox
    Friend WithEvents txtParty As System.Windows.Forms.TextBox
    Friend WithEvents cmbSel As System.Windows.Forms.ComboBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    ''' <summary>
    ''' A Label cannot be selected or take keyboard focus, so an action handled through the Click of
    ''' one of these labels can be triggered with the mouse but not by tabbing to it.
    ''' </summary>
    Friend WithEvents lblQtp3 As System.Windows.Forms.Label
    Friend WithEvents lblQtp2 As System.Windows.Forms.Label
    Friend WithEvents lblQtp1 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents lblNext As System.Windows.Forms.Label
    Friend WithEvents lblPrev As System.Windows.Forms.Label
    Friend WithEvents lblQtpG As System.Windows.Forms.Label
    Friend WithEvents cmbSelDtFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting Text on this or any other label from a thread other than the one that created the
    ''' form raises an InvalidOperationException while cross-thread checks are on, which they are by
    ''' default under the debugger.
    ''' </summary>
    Friend WithEvents lblAlert As System.Windows.Forms.Label
    Friend WithEvents lblFlName As System.Windows.Forms.Label
    ''' <summary>
    ''' DataGridViewTextBoxColumn is a component rather than a control: it appears on screen only
    ''' after being added to a DataGridView's Columns collection, and adding the same column
    ''' instance to a second grid throws an InvalidOperationException.
    ''' </summary>
    Friend WithEvents c1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c2 As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
