Imports System.Runtime.InteropServices

Imports FBRAPI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInpDen
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets any Handles clause in this class bind to this control. Assigning a
    ''' new instance to the field detaches the handlers from the old one and attaches them to the
    ''' new one. Removing WithEvents from any field in this file stops every Handles clause that
    ''' names it from compiling.
    ''' </summary>
    Friend WithEvents DenTab As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Friend scope lets any code in the same assembly reach this label, not only the form itself.
    ''' A caller holding a form instance can set its Text or Visible directly, so renaming the field
    ''' breaks such callers as well as the designer's code.
    ''' </summary>
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Label takes no keyboard focus, so a click or Tab press never lands on it. Its TabIndex
    ''' still matters: a mnemonic such as &amp;A in its Text moves focus to the control that follows
    ''' it in tab order.
    ''' </summary>
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' Generic TextBoxNN names carry no row or column. Only the designer layout ties each one to a
    ''' place on screen. Rename or delete these through the designer so its initialization code
    ''' stays in step with these fields.
    ''' </summary>
    Friend WithEvents TextBox71 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' TextBox71 through TextBox150 are declared in groups of ten broken by labels, 150 − 71 + 1 =
    ''' 80 boxes in all. Label22 follows TextBox90, Label23 follows TextBox100, and so on. The
    ''' grouping is only declaration order and says nothing certain about where the boxes sit on
    ''' screen.
    ''' </summary>
    Friend WithEvents TextBox72 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox73 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox74 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox75 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox76 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox77 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox78 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox79 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox80 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox81 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox82 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox83 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox84 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox85 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox86 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox87 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox88 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox89 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox90 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A TextBox's Text is always a String, so numbers typed here reach code as text. CInt or CDec
    ''' on an empty or non-numeric box throws an InvalidCastException. Integer.TryParse or
    ''' Decimal.TryParse returns False instead and sets its target to zero.
    ''' </summary>
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TextBox91 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox92 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox93 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox94 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox95 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox96 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox97 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox98 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox99 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox100 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBox101 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox102 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox103 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox104 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox105 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox106 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox107 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox108 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox109 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox110 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBox111 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox112 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox113 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox114 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox115 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox116 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox117 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox118 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox119 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox120 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Label25 and Label26 sit together between TextBox120 and TextBox121. This is the only place
    ''' where two labels, not one, separate two groups of ten boxes.
    ''' </summary>
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TextBox121 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox122 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox123 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox124 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox125 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox126 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox127 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox128 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox129 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox130 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox131 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox132 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox133 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox134 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox135 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox136 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox137 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox138 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox139 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox140 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Eleven labels, Label28 to Label38, follow TextBox140 in one unbroken run. As with the
    ''' numbered boxes, their numbers carry no meaning that code can rely on.
    ''' </summary>
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox141 to TextBox150 close the numbered run with another group of ten, matching the
    ''' ten-per-group pattern of TextBox71 to TextBox140.
    ''' </summary>
    Friend WithEvents TextBox141 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox142 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox143 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox144 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox145 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox146 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox147 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox148 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox149 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox150 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The status labels below live inside this strip and show up only while it is visible.
    ''' </summary>
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' A ToolStripStatusLabel is a ToolStripItem, not a Control, so it is not in any Controls
    ''' collection. Controls.Find never returns it. Code must reach it through this field or through
    ''' StatusStrip.Items.
    ''' </summary>
    Friend WithEvents ToolStripStatusLabelInfo As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' GroupBox1 is a container. While its Enabled is False, every child placed inside it reports
    ''' Enabled as False and is greyed out. Once the group is enabled again, each child returns to
    ''' its own setting, so children need not be switched one by one.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' The day, month and year come from three separate combo boxes, so a mix like month 4 with day
    ''' 31 is possible. Building a DateTime from such a mix throws, so the three values must be
    ''' checked together, not one at a time.
    ''' </summary>
    Friend WithEvents cmbDay As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' The shi row boxes are declared from the highest suffix down, for example shiSu6 to shiSu2
    ''' and then shiKikaku10 to shiKikaku2. This order has no effect on keyboard navigation, which
    ''' follows each control's TabIndex.
    ''' </summary>
    Friend WithEvents shiSu6 As System.Windows.Forms.TextBox
    Friend WithEvents shiSu5 As System.Windows.Forms.TextBox
    Friend WithEvents shiSu4 As System.Windows.Forms.TextBox
    Friend WithEvents shiSu3 As System.Windows.Forms.TextBox
    Friend WithEvents shiSu2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Setting Enabled to False greys a row box and drops it from Tab order. Setting ReadOnly to
    ''' True keeps it in Tab order and still lets its text be selected and copied.
    ''' </summary>
    Friend WithEvents shiKikaku10 As System.Windows.Forms.TextBox
    Friend WithEvents shiKikaku9 As System.Windows.Forms.TextBox
    Friend WithEvents shiKikaku8 As System.Windows.Forms.TextBox
    Friend WithEvents shiKikaku7 As System.Windows.Forms.TextBox
    Friend WithEvents shiKikaku6 As System.Windows.Forms.TextBox
    Friend WithEvents shiKikaku5 As System.Windows.Forms.TextBox
    Friend WithEvents shiKikaku4 As System.Windows.Forms.TextBox
    Friend WithEvents shiKikaku3 As System.Windows.Forms.TextBox
    Friend WithEvents shiKikaku2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The per-row boxes are separate variables, not an array. Code that handles every row must
    ''' either name each field or gather them once into an array, for example {shiSyName2,
    ''' shiSyName3, …}, and index that. In such an array, index 0 then holds the box with suffix 2.
    ''' </summary>
    Friend WithEvents shiSyName10 As System.Windows.Forms.TextBox
    Friend WithEvents shiSyName9 As System.Windows.Forms.TextBox
    Friend WithEvents shiSyName8 As System.Windows.Forms.TextBox
    Friend WithEvents shiSyName7 As System.Windows.Forms.TextBox
    Friend WithEvents shiSyName6 As System.Windows.Forms.TextBox
    Friend WithEvents shiSyName5 As System.Windows.Forms.TextBox
    Friend WithEvents shiSyName4 As System.Windows.Forms.TextBox
    Friend WithEvents shiSyName3 As System.Windows.Forms.TextBox
    Friend WithEvents shiSyName2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each shi row has its own Tanka, Kin and Zei boxes, and the suffix ties them together: row 7
    ''' is shiTanka7, shiKin7 and shiZei7. Reading values with mixed suffixes pairs values from
    ''' different rows.
    ''' </summary>
    Friend WithEvents shiZei10 As System.Windows.Forms.TextBox
    Friend WithEvents shiZei9 As System.Windows.Forms.TextBox
    Friend WithEvents shiZei8 As System.Windows.Forms.TextBox
    Friend WithEvents shiZei7 As System.Windows.Forms.TextBox
    Friend WithEvents shiZei6 As System.Windows.Forms.TextBox
    Friend WithEvents shiZei5 As System.Windows.Forms.TextBox
    Friend WithEvents shiZei4 As System.Windows.Forms.TextBox
    Friend WithEvents shiZei3 As System.Windows.Forms.TextBox
    Friend WithEvents shiZei2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Controls.Find(name, True) matches a control's Name property, not the field name declared
    ''' here. It finds shiKin10 only while that control's Name is exactly "shiKin10". When nothing
    ''' matches, it returns an empty array rather than Nothing.
    ''' </summary>
    Friend WithEvents shiKin10 As System.Windows.Forms.TextBox
    Friend WithEvents shiKin9 As System.Windows.Forms.TextBox
    Friend WithEvents shiKin8 As System.Windows.Forms.TextBox
    Friend WithEvents shiKin7 As System.Windows.Forms.TextBox
    Friend WithEvents shiKin6 As System.Windows.Forms.TextBox
    Friend WithEvents shiKin5 As System.Windows.Forms.TextBox
    Friend WithEvents shiKin4 As System.Windows.Forms.TextBox
    Friend WithEvents shiKin3 As System.Windows.Forms.TextBox
    Friend WithEvents shiKin2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' When values parsed from these boxes are added, Decimal keeps exact decimal digits while
    ''' Double may not. In Double, 0.1 + 0.2 gives 0.30000000000000004; in Decimal, 0.1D + 0.2D
    ''' gives 0.3.
    ''' </summary>
    Friend WithEvents shiTanka10 As System.Windows.Forms.TextBox
    Friend WithEvents shiTanka9 As System.Windows.Forms.TextBox
    Friend WithEvents shiTanka8 As System.Windows.Forms.TextBox
    Friend WithEvents shiTanka7 As System.Windows.Forms.TextBox
    Friend WithEvents shiTanka6 As System.Windows.Forms.TextBox
    Friend WithEvents shiTanka5 As System.Windows.Forms.TextBox
    Friend WithEvents shiTanka4 As System.Windows.Forms.TextBox
    Friend WithEvents shiTanka3 As System.Windows.Forms.TextBox
    Friend WithEvents shiTanka2 As System.Windows.Forms.TextBox
    Friend WithEvents Label95 As System.Windows.Forms.Label
    ''' <summary>
    ''' There is a single shiBikoh box, not one per row. The syu and har tabs, by contrast, have
    ''' numbered Bikoh boxes per row.
    ''' </summary>
    Friend WithEvents shiBikoh As System.Windows.Forms.TextBox
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    ''' <summary>
    ''' shiZei has no number suffix, so it is separate from the per-row shiZei1 to shiZei10. Take
    ''' care not to confuse the two when reading or clearing values.
    ''' </summary>
    Friend WithEvents shiGkei As System.Windows.Forms.TextBox
    Friend WithEvents shiZei As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Assigning to the Text of any of these boxes raises its TextChanged event. Code that writes
    ''' into a box from inside a TextChanged handler attached to that same box runs the handler
    ''' again, once for each assignment that changes the text.
    ''' </summary>
    Friend WithEvents shiSkei As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This tab has eight rows (lbHarGyo1 to lbHarGyo8), not ten. A loop that reuses the ten-row
    ''' bound of the other tabs will look for harKin9 and harBikoh9, which do not exist.
    ''' </summary>
    Friend WithEvents lbHarGyo7 As System.Windows.Forms.Label
    Friend WithEvents lbHarGyo6 As System.Windows.Forms.Label
    Friend WithEvents lbHarGyo5 As System.Windows.Forms.Label
    Friend WithEvents lbHarGyo4 As System.Windows.Forms.Label
    Friend WithEvents lbHarGyo3 As System.Windows.Forms.Label
    Friend WithEvents lbHarGyo2 As System.Windows.Forms.Label
    Friend WithEvents lbHarGyo1 As System.Windows.Forms.Label
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox175 and TextBox176, and later TextBox177 to TextBox182, carry on the generic
    ''' numbering but are declared among the har fields. Their declaration order alone does not show
    ''' which tab holds them.
    ''' </summary>
    Friend WithEvents TextBox176 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox175 As System.Windows.Forms.TextBox
    Friend WithEvents lbHarGyo8 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each har row has two boxes, Kin and Bikoh. Eight rows give 2 × 8 = 16 fields.
    ''' </summary>
    Friend WithEvents harBikoh2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' harKin1 and harBikoh1 are declared apart from harKin2 to harKin8 and harBikoh4 to harBikoh8,
    ''' which come further down. Any list of the eight rows has to gather its members from both
    ''' places.
    ''' </summary>
    Friend WithEvents harKin1 As System.Windows.Forms.TextBox
    Friend WithEvents harBikoh1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox182 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox181 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox180 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox179 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox178 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox177 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Controls placed inside harGp belong to harGp.Controls, not to the form's own Controls. A
    ''' call such as Me.Controls.Find(name, False) misses them, while passing True for
    ''' searchAllChildren finds them.
    ''' </summary>
    Friend WithEvents harGp As System.Windows.Forms.GroupBox
    Friend WithEvents harTgBkName As System.Windows.Forms.TextBox
    Friend WithEvents Label108 As System.Windows.Forms.Label
    ''' <summary>
    ''' MaxLength limits only what the user types or pastes. Assigning Text from code can store a
    ''' longer string than MaxLength allows.
    ''' </summary>
    Friend WithEvents harTgNo As System.Windows.Forms.TextBox
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    ''' <summary>
    ''' harTgDate is a plain TextBox, unlike cmbDay, so any date here arrives as free text.
    ''' DateTime.TryParseExact with a fixed format returns False for an impossible date such as day
    ''' 30 of month 2, instead of throwing as building a DateTime directly would.
    ''' </summary>
    Friend WithEvents harTgDate As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Clearing the har rows by setting each Text to String.Empty raises TextChanged on every box
    ''' that held text. With a handler on the Kin boxes, clearing all eight filled rows runs it
    ''' eight times.
    ''' </summary>
    Friend WithEvents harKin8 As System.Windows.Forms.TextBox
    Friend WithEvents harKin7 As System.Windows.Forms.TextBox
    Friend WithEvents harKin6 As System.Windows.Forms.TextBox
    Friend WithEvents harKin5 As System.Windows.Forms.TextBox
    Friend WithEvents harKin4 As System.Windows.Forms.TextBox
    Friend WithEvents harKin3 As System.Windows.Forms.TextBox
    Friend WithEvents harKin2 As System.Windows.Forms.TextBox
    Friend WithEvents harBikoh8 As System.Windows.Forms.TextBox
    Friend WithEvents harBikoh7 As System.Windows.Forms.TextBox
    Friend WithEvents harBikoh6 As System.Windows.Forms.TextBox
    Friend WithEvents harBikoh5 As System.Windows.Forms.TextBox
    Friend WithEvents harBikoh4 As System.Windows.Forms.TextBox
    Friend WithEvents Label203 As System.Windows.Forms.Label
    Friend WithEvents TextBox598 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Row 1 of this tab has seven per-row boxes: SyCode, SyName, Kikaku, Su, Tan, Tana and Bikoh.
    ''' Ten rows make 7 × 10 = 70 fields, and this tab has no Tanka, Kin or Zei columns like the shi
    ''' tab.
    ''' </summary>
    Friend WithEvents syuSyCode1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The syu row 1 boxes are declared together here, while rows 2 to 10 of each column are
    ''' declared in descending runs further down. Only the numeric suffix links a box to its row.
    ''' </summary>
    Friend WithEvents syuSyName1 As System.Windows.Forms.TextBox
    Friend WithEvents syuKikaku1 As System.Windows.Forms.TextBox
    Friend WithEvents syuSu1 As System.Windows.Forms.TextBox
    Friend WithEvents syuTan1 As System.Windows.Forms.TextBox
    Friend WithEvents syuTana1 As System.Windows.Forms.TextBox
    Friend WithEvents syuBikoh1 As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' Like the other row labels, these are declared out of numeric order. The suffix, not the
    ''' position in this file, gives the row.
    ''' </summary>
    Friend WithEvents lbSyuGyo1 As System.Windows.Forms.Label
    Friend WithEvents syuSyName10 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyName9 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyName8 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyName7 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyName6 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyName5 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyName4 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyName3 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyName2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' One handler can serve all ten code boxes if a single Handles clause lists
    ''' syuSyCode1.TextChanged through syuSyCode10.TextChanged. The sender argument then tells which
    ''' box raised the event, and its name's suffix gives the row.
    ''' </summary>
    Friend WithEvents syuSyCode10 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyCode9 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyCode8 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyCode7 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyCode6 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyCode5 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyCode4 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyCode3 As System.Windows.Forms.TextBox
    Friend WithEvents syuSyCode2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' syuTana2 is declared among the syuTan boxes, and the two names differ only by a trailing
    ''' letter. A test such as Name.StartsWith("syuTan") also matches every syuTana box, so whole
    ''' names must be compared to tell the two columns apart.
    ''' </summary>
    Friend WithEvents syuTana2 As System.Windows.Forms.TextBox
    Friend WithEvents syuTan10 As System.Windows.Forms.TextBox
    Friend WithEvents syuTan9 As System.Windows.Forms.TextBox
    Friend WithEvents syuTan8 As System.Windows.Forms.TextBox
    Friend WithEvents syuTan7 As System.Windows.Forms.TextBox
    Friend WithEvents syuTan6 As System.Windows.Forms.TextBox
    Friend WithEvents syuTan5 As System.Windows.Forms.TextBox
    Friend WithEvents syuTan4 As System.Windows.Forms.TextBox
    Friend WithEvents syuTan3 As System.Windows.Forms.TextBox
    Friend WithEvents syuTan2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Integer.TryParse with its default styles accepts leading and trailing spaces and a leading
    ''' sign, so " -3 " parses to -3. Rejecting values below zero takes a separate comparison after
    ''' parsing.
    ''' </summary>
    Friend WithEvents syuSu10 As System.Windows.Forms.TextBox
    Friend WithEvents syuSu9 As System.Windows.Forms.TextBox
    Friend WithEvents syuSu8 As System.Windows.Forms.TextBox
    Friend WithEvents syuSu7 As System.Windows.Forms.TextBox
    Friend WithEvents syuSu6 As System.Windows.Forms.TextBox
    Friend WithEvents syuSu5 As System.Windows.Forms.TextBox
    Friend WithEvents syuSu4 As System.Windows.Forms.TextBox
    Friend WithEvents syuSu3 As System.Windows.Forms.TextBox
    Friend WithEvents syuSu2 As System.Windows.Forms.TextBox
    Friend WithEvents syuKikaku10 As System.Windows.Forms.TextBox
    Friend WithEvents syuKikaku9 As System.Windows.Forms.TextBox
    Friend WithEvents syuKikaku8 As System.Windows.Forms.TextBox
    Friend WithEvents syuKikaku7 As System.Windows.Forms.TextBox
    Friend WithEvents syuKikaku6 As System.Windows.Forms.TextBox
    Friend WithEvents syuKikaku5 As System.Windows.Forms.TextBox
    Friend WithEvents syuKikaku4 As System.Windows.Forms.TextBox
    Friend WithEvents syuKikaku3 As System.Windows.Forms.TextBox
    Friend WithEvents syuKikaku2 As System.Windows.Forms.TextBox
    Friend WithEvents syuBikoh10 As System.Windows.Forms.TextBox
    Friend WithEvents syuBikoh9 As System.Windows.Forms.TextBox
    Friend WithEvents syuBikoh8 As System.Windows.Forms.TextBox
    Friend WithEvents syuBikoh7 As System.Windows.Forms.TextBox
    Friend WithEvents syuBikoh6 As System.Windows.Forms.TextBox
    Friend WithEvents syuBikoh5 As System.Windows.Forms.TextBox
    Friend WithEvents syuBikoh4 As System.Windows.Forms.TextBox
    Friend WithEvents syuBikoh3 As System.Windows.Forms.TextBox
    Friend WithEvents syuBikoh2 As System.Windows.Forms.TextBox
    Friend WithEvents syuTana10 As System.Windows.Forms.TextBox
    Friend WithEvents syuTana9 As System.Windows.Forms.TextBox
    Friend WithEvents syuTana8 As System.Windows.Forms.TextBox
    Friend WithEvents syuTana7 As System.Windows.Forms.TextBox
    Friend WithEvents syuTana6 As System.Windows.Forms.TextBox
    Friend WithEvents syuTana5 As System.Windows.Forms.TextBox
    Friend WithEvents syuTana4 As System.Windows.Forms.TextBox
    Friend WithEvents syuTana3 As System.Windows.Forms.TextBox
    Friend WithEvents lbSyuGyo4 As System.Windows.Forms.Label
    Friend WithEvents lbSyuGyo3 As System.Windows.Forms.Label
    Friend WithEvents lbSyuGyo2 As System.Windows.Forms.Label
    Friend WithEvents lbSyuGyo10 As System.Windows.Forms.Label
    Friend WithEvents lbSyuGyo9 As System.Windows.Forms.Label
    Friend WithEvents lbSyuGyo8 As System.Windows.Forms.Label
    Friend WithEvents lbSyuGyo7 As System.Windows.Forms.Label
    Friend WithEvents lbSyuGyo6 As System.Windows.Forms.Label
    Friend WithEvents lbSyuGyo5 As System.Windows.Forms.Label
    ''' <summary>
    ''' This value and the one on the next line are held as text like the rate above. Code reading
    ''' them must parse the text and deal with empty or unexpected entries.
    ''' </summary>
    Friend WithEvents txt仕入税端数 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Identifiers with Japanese characters, such as txt仕入金額端数, are valid in VB. A string that
    ''' names such a control, as in Controls.Find, must match every character of its Name exactly.
    ''' </summary>
    Friend WithEvents txt仕入金額端数 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Boolean fields start as False. Until a search or lookup sets these flags, the form treats
    ''' the matching data as not found.
    ''' </summary>
    Private denSearchFlag As Boolean            '伝票検索用フラグ
    ''' <summary>
    ''' Private restricts these flags to code inside frmInpDen, including any other Partial
    ''' declaration of the class. Other forms cannot read or set them.
    ''' </summary>
    Private syDataExist As Boolean              '商品データ有無フラグ
    ''' <summary>
    ''' bkDataExist is independent of syDataExist and denSearchFlag. Each flag changes only when
    ''' code assigns to it, so finding data in one lookup leaves the other two as they were.
    ''' </summary>
    Private bkDataExist As Boolean              '振込人データ検索フラグ

End Class
