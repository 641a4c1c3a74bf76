' Declares the form's fields for column sorting, rufname autocomplete and tracking of the current
' unit, and builds its controls in the constructor.
Imports System.Math
Partial Public Class FrmEDokuEinheiten
#Region "Declarations und Properties"
    Private m_SortingColumn As ColumnHeader

    Private ZeigeAlleFMS As Boolean = False

    'Autocomplete beim Eingeben
    Private cmbRufnameAutoCompleteSource As New AutoCompleteStringCollection()
    Private locTextEnterLeave As String = ""
    Private locEinhList As ComboBox.ObjectCollection
    Private locRufnameList As Object()
    Private locRufnameListColl As New Collection 'VB.Collection
    Private EinheitAktuell As String = ""
    Private EinheitAktuellEd As New EDokuFahrzeugClass
    Private lvwEinhSelectedText As String = ""      'merke den Inhalt von lvwEinheiten

#End Region

    ''' <summary>
    ''' Field initializers such as the autocomplete collection have already run before
    ''' InitializeComponent executes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
