' Declares, for the Calculator form, a set of menu-item fields that the rest of the partial class
' shares; each field is WithEvents, so handlers declared with Handles clauses on these names
' follow whichever item the field holds.
Partial Friend Class Calculator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every field here starts as Nothing, so it raises no events until an item is assigned.
    ''' Assigning a new item detaches the Handles-based handlers from the old item and attaches them
    ''' to the new one. Because the class is Friend, Public access reaches no further than the
    ''' assembly.
    ''' </summary>
    Public WithEvents mnuelectron As System.Windows.Forms.MenuItem
    Public WithEvents mnuprotonmag As System.Windows.Forms.MenuItem
    Public WithEvents mnubohr As System.Windows.Forms.MenuItem
    Public WithEvents mnunuclear As System.Windows.Forms.MenuItem
    Public WithEvents mnuextra As System.Windows.Forms.MenuItem
    Public WithEvents mnufar As System.Windows.Forms.MenuItem
    Public WithEvents mnuelem As System.Windows.Forms.MenuItem
    Public WithEvents mnupro As System.Windows.Forms.MenuItem
    Public WithEvents mnuperm As System.Windows.Forms.MenuItem
    Public WithEvents mnubolt As System.Windows.Forms.MenuItem
    Public WithEvents mnumol As System.Windows.Forms.MenuItem
    Public WithEvents mnuryd As System.Windows.Forms.MenuItem
    Public WithEvents mnuato As System.Windows.Forms.MenuItem
    Public WithEvents mnuspeed As System.Windows.Forms.MenuItem
    Public WithEvents mnuavo As System.Windows.Forms.MenuItem
    Public WithEvents mnuele As System.Windows.Forms.MenuItem
    Public WithEvents mnuper As System.Windows.Forms.MenuItem
    Public WithEvents mnugra As System.Windows.Forms.MenuItem
    Public WithEvents mnuuni As System.Windows.Forms.MenuItem
    Public WithEvents mnuste As System.Windows.Forms.MenuItem
    Public WithEvents mnucur As System.Windows.Forms.MenuItem
    Public WithEvents mnuelect As System.Windows.Forms.MenuItem
    Public WithEvents mnuneu As System.Windows.Forms.MenuItem
    Public WithEvents mnugrat As System.Windows.Forms.MenuItem
    Public WithEvents mnurat As System.Windows.Forms.MenuItem
    Public WithEvents mnuboh As System.Windows.Forms.MenuItem
    Public WithEvents mnupla As System.Windows.Forms.MenuItem
    Public WithEvents mnuconstants As System.Windows.Forms.MenuItem
End Class
