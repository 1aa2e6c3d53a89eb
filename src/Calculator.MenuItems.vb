Option Strict Off
Option Explicit On
Partial Friend Class Calculator
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Declaring these fields WithEvents ties any Handles clause to whatever item the field
	''' currently holds. Assigning a different MenuItem moves those handlers to it and drops the old
	''' one, and assigning Nothing silences them. Renaming a field breaks every Handles clause that
	''' names it, so keep names stable, odd spellings included.
	''' </summary>
	Public WithEvents mnuexit As System.Windows.Forms.MenuItem
	''' <summary>
	''' Being Public, these fields are also what the tests reach directly (calc.mnux, calc.mnumem2,
	''' calc.mnuexit and others), so a rename breaks CalculatorTests as well as the Handles clauses.
	''' </summary>
	Public WithEvents mnumain As System.Windows.Forms.MenuItem
	Public WithEvents mnusqrt As System.Windows.Forms.MenuItem
	Public WithEvents mnusqr As System.Windows.Forms.MenuItem
	Public WithEvents mnupower As System.Windows.Forms.MenuItem
	Public WithEvents mnuoneon As System.Windows.Forms.MenuItem
	Public WithEvents mnuxfact As System.Windows.Forms.MenuItem
	Public WithEvents mnulog As System.Windows.Forms.MenuItem
	Public WithEvents mnunatlog As System.Windows.Forms.MenuItem
	Public WithEvents mnuexpx As System.Windows.Forms.MenuItem
	Public WithEvents mnupow10 As System.Windows.Forms.MenuItem
	Public WithEvents mnupercent As System.Windows.Forms.MenuItem
	Public WithEvents mnuhyp9 As System.Windows.Forms.MenuItem
	Public WithEvents mnufix As System.Windows.Forms.MenuItem
	Public WithEvents mnusinx As System.Windows.Forms.MenuItem
	Public WithEvents mnucosx1 As System.Windows.Forms.MenuItem
	Public WithEvents mnutan As System.Windows.Forms.MenuItem
	Public WithEvents mnusci As System.Windows.Forms.MenuItem
	''' <summary>
	''' The digit items append their digit just as the matching buttons do: in CalculatorTests,
	''' after "(2+3)" and sqr, clicking mnux, mnunumtwo and then mnuequals turns the 25 into 25*2
	''' and shows 50.
	''' </summary>
	Public WithEvents mnunumzero As System.Windows.Forms.MenuItem
	Public WithEvents mnunumone As System.Windows.Forms.MenuItem
	Public WithEvents mnunumtwo As System.Windows.Forms.MenuItem
	Public WithEvents mnunumthree As System.Windows.Forms.MenuItem
	Public WithEvents mnunumfour As System.Windows.Forms.MenuItem
	Public WithEvents mnunumfive As System.Windows.Forms.MenuItem
	Public WithEvents mnunumsix As System.Windows.Forms.MenuItem
	Public WithEvents mnunumseven As System.Windows.Forms.MenuItem
	Public WithEvents mnunumeight As System.Windows.Forms.MenuItem
	Public WithEvents mnunumnine As System.Windows.Forms.MenuItem
	Public WithEvents mnunumbers As System.Windows.Forms.MenuItem
	Public WithEvents mnuplus As System.Windows.Forms.MenuItem
	Public WithEvents mnuminus As System.Windows.Forms.MenuItem
	Public WithEvents mnux As System.Windows.Forms.MenuItem
	Public WithEvents mnudiv As System.Windows.Forms.MenuItem
	Public WithEvents mnuequals As System.Windows.Forms.MenuItem
	Public WithEvents mnuoperations As System.Windows.Forms.MenuItem
	''' <summary>
	''' The mnumem items store the readout text and the mnurmem items insert it at the caret.
	''' Storing "12" in slot 2 and "7" in slot 4, then recalling 2 and 4 with the caret at the start
	''' of "+", gives "127+", so each insert leaves the caret after the inserted text.
	''' </summary>
	Public WithEvents mnumem1 As System.Windows.Forms.MenuItem
	Public WithEvents mnumem2 As System.Windows.Forms.MenuItem
	Public WithEvents mnumem3 As System.Windows.Forms.MenuItem
	Public WithEvents mnumem4 As System.Windows.Forms.MenuItem
	Public WithEvents mnumemstore As System.Windows.Forms.MenuItem
	Public WithEvents mnurmem1 As System.Windows.Forms.MenuItem
	Public WithEvents mnurmem2 As System.Windows.Forms.MenuItem
	Public WithEvents mnurmem3 As System.Windows.Forms.MenuItem
	Public WithEvents mnurmem4 As System.Windows.Forms.MenuItem
	Public WithEvents mnumemuse As System.Windows.Forms.MenuItem
	Public WithEvents mnumemory As System.Windows.Forms.MenuItem
	Public WithEvents mnucommands As System.Windows.Forms.MenuItem
	''' <summary>
	''' The tests expect mnumuron to write its value as text, "1.8835326 * 10 ^ -28", into the
	''' readout and its name into nlabel, the same pattern they check for the constant buttons.
	''' </summary>
	Public WithEvents mnumuron As System.Windows.Forms.MenuItem
	Public WithEvents mnuhydrogenatommass As System.Windows.Forms.MenuItem
	Public WithEvents mnudeuterium As System.Windows.Forms.MenuItem
	Public WithEvents mnuhelium As System.Windows.Forms.MenuItem
	Public WithEvents mnuelectcomp As System.Windows.Forms.MenuItem
End Class
