''' <summary>
''' Declares plain field records and the text formats that move some of them between processes or
''' files. EinsatzClass and FahrzeugClass each write a record as one delimiter-separated line that
''' starts with a header tag (:EC:, :FZ: or :FP:), and each has a parser that builds a fresh object
''' from such a line by position. Because fields are matched by index, a writer and its parser must
''' change together. EinsatzClass also keeps up to five time-stamped identifiers: ASKennung fills
''' them and CheckAS ages them out. TETRAgeraetClass does the same round trip through ToString and
''' its string constructor, and OrtClass and OrtStrClass define sort orders for place and street
''' lists.
''' </summary>
<Serializable()>
Public Class EinsatzClass

    Public Aktiv As Integer
    Public StichwortText As String = ""
    Public StichwortID As String = ""
    Public Strasse As String = ""
    Public Hausnummer As String = ""
    Public HausNr1 As Integer = 0
    Public HausNr2 As Integer = 0
    Public HausNrZusatz As String = ""
    Public Ort As String = ""
    Public StrasseNummer As String = ""
    Public Text As String = ""
    ''' <summary>
    ''' ZielN and ZielE are written with five decimals and a dot separator. For example, 50.1234567
    ''' travels as 50.12346 and comes back rounded.
    ''' </summary>
    Public ZielN As Double = 0
    Public ZielE As Double = 0
    Public ZielPrecision As Integer
    Public SoSi As Integer = -1

    Public AF1FMS As String
    Public AF1Text As String
    Public AF1Status As Integer
    Public AF2FMS As String
    Public AF2Text As String
    Public AF2Status As Integer
    Public AF3FMS As String
    Public AF3Text As String
    Public AF3Status As Integer
    Public AF4FMS As String
    Public AF4Text As String
    Public AF4Status As Integer
    Public AF5FMS As String
    Public AF5Text As String = ""
    Public AF5Status As Integer
    Public AF6FMS As String
    Public AF6Text As String = ""
    Public AF6Status As Integer
    Public AF7FMS As String
    Public AF7Text As String = ""
    Public AF7Status As Integer
    Public AF8FMS As String
    Public AF8Text As String = ""
    Public AF8Status As Integer
    Public AF9FMS As String
    Public AF9Text As String = ""
    Public AF9Status As Integer

    ''' <summary>
    ''' The slot fields come in fives. Slot n of kennung, Text and Zeit belong together, and
    ''' ASKennung and CheckAS fill and clear them as a unit.
    ''' </summary>
    Private myAS1kennung As String = ""
    Private myAS2kennung As String = ""
    Private myAS3kennung As String = ""
    Private myAS4kennung As String = ""
    Private myAS5kennung As String = ""
    Private myAS1Text As String = ""
    Private myAS2Text As String = ""
    Private myAS3Text As String = ""
    Private myAS4Text As String = ""
    Private myAS5Text As String = ""
    Private myAS1Zeit As Date
    Private myAS2Zeit As Date
    Private myAS3Zeit As Date
    Private myAS4Zeit As Date
    Private myAS5Zeit As Date
    ''' <summary>
    ''' Holds every identifier accepted by ASKennung, each prefixed with a slash, e.g. "/A/B" after
    ''' two calls. It is read only as the duplicate filter in ASKennung, and CheckAS cuts an expired
    ''' identifier out of it again.
    ''' </summary>
    Private myAlleKennungen As String = ""

    ''' <summary>
    ''' Puts the value into the first empty slot, checked in order 1 to 5, and stamps that slot with
    ''' the current time. If all five slots are taken or the value is already listed, the call is
    ''' silently ignored.
    ''' </summary>
    Public WriteOnly Property ASKennung As String
        Set(value As String)
            ' Contains is a substring test, so a value that appears inside an already stored
            ' identifier counts as present and is not added.
            If myAS1kennung = "" And myAlleKennungen.Contains(value) = False Then
                myAS1kennung = value
                myAS1Text = GetKennungText(value)
                myAlleKennungen = myAlleKennungen & "/" & value
                ' CheckAS measures a slot's age from this timestamp.
                myAS1Zeit = Now
            ElseIf myAS2kennung = "" And myAlleKennungen.Contains(value) = False Then
                myAS2kennung = value
                myAS2Text = GetKennungText(value)
                myAlleKennungen = myAlleKennungen & "/" & value
                myAS2Zeit = Now
            ElseIf myAS3kennung = "" And myAlleKennungen.Contains(value) = False Then
                myAS3kennung = value
                myAS3Text = GetKennungText(value)
                myAlleKennungen = myAlleKennungen & "/" & value
                myAS3Zeit = Now
            ElseIf myAS4kennung = "" And myAlleKennungen.Contains(value) = False Then
                myAS4kennung = value
                myAS4Text = GetKennungText(value)
                myAlleKennungen = myAlleKennungen & "/" & value
                myAS4Zeit = Now
            ElseIf myAS5kennung = "" And myAlleKennungen.Contains(value) = False Then
                myAS5kennung = value
                myAS5Text = GetKennungText(value)
                myAlleKennungen = myAlleKennungen & "/" & value
                myAS5Zeit = Now
            End If
        End Set
    End Property

    ''' <summary>
    ''' These setters bypass myAlleKennungen. A value written here is not seen by the duplicate
    ''' check in ASKennung, and a value overwritten here stays listed there.
    ''' </summary>
    Public Property AS1Kennung As String
        Get
            Return myAS1kennung
        End Get
        Set(value As String)
            myAS1kennung = value
        End Set
    End Property

    Public Property AS2Kennung As String
        Get
            Return myAS2kennung
        End Get
        Set(value As String)
            myAS2kennung = value
        End Set
    End Property

    Public Property AS3Kennung As String
        Get
            Return myAS3kennung
        End Get
        Set(value As String)
            myAS3kennung = value
        End Set
    End Property

    Public Property AS4Kennung As String
        Get
            Return myAS4kennung
        End Get
        Set(value As String)
            myAS4kennung = value
        End Set
    End Property

    Public Property AS5Kennung As String
        Get
            Return myAS5kennung
        End Get
        Set(value As String)
            myAS5kennung = value
        End Set
    End Property

    Public Property AS1Text As String
        Get
            Return myAS1Text
        End Get
        Set(value As String)
            myAS1Text = value
        End Set
    End Property

    Public Property AS2Text As String
        Get
            Return myAS2Text
        End Get
        Set(value As String)
            myAS2Text = value
        End Set
    End Property

    Public Property AS3Text As String
        Get
            Return myAS3Text
        End Get
        Set(value As String)
            myAS3Text = value
        End Set
    End Property

    Public Property AS4Text As String
        Get
            Return myAS4Text
        End Get
        Set(value As String)
            myAS4Text = value
        End Set
    End Property

    Public Property AS5Text As String
        Get
            Return myAS5Text
        End Get
        Set(value As String)
            myAS5Text = value
        End Set
    End Property

    ''' <summary>
    ''' Changing a slot time here moves the point at which CheckAS clears that slot.
    ''' </summary>
    Public Property AS1Zeit As Date
        Get
            Return myAS1Zeit
        End Get
        Set(value As Date)
            myAS1Zeit = value
        End Set
    End Property

    Public Property AS2Zeit As Date
        Get
            Return myAS2Zeit
        End Get
        Set(value As Date)
            myAS2Zeit = value
        End Set
    End Property

    Public Property AS3Zeit As Date
        Get
            Return myAS3Zeit
        End Get
        Set(value As Date)
            myAS3Zeit = value
        End Set
    End Property

    Public Property AS4Zeit As Date
        Get
            Return myAS4Zeit
        End Get
        Set(value As Date)
            myAS4Zeit = value
        End Set
    End Property

    Public Property AS5Zeit As Date
        Get
            Return myAS5Zeit
        End Get
        Set(value As Date)
            myAS5Zeit = value
        End Set
    End Property

    Dim myZeit As Date

    ''' <summary>
    ''' Zeit travels in the EinsatzClass2String line through the de-DE general pattern, so only
    ''' whole seconds survive the round trip.
    ''' </summary>
    Public Property Zeit As Date
        Get
            Return myZeit
        End Get
        Set(value As Date)
            myZeit = value
        End Set
    End Property

    Private Function GetKennungText(Kennung As String) As String
        Dim sText As String = ""

        Return sText
    End Function

    ''' <summary>
    ''' Clears each filled slot whose timestamp is more than MaxAlter seconds in the past. The slot
    ''' times are left as they were.
    ''' </summary>
    Public Sub CheckAS(Optional MaxAlter As Integer = 1800)
        'Prüft, ob die Alarmierungsstichwörter zeitlich noch gültig sind, setzt sofern nicht auf ""

        'MaxAlter wird sekunden gewertet
        If MaxAlter < 2 Then MaxAlter = 1800

        '1) Überprüfe AS1
        If myAS1kennung <> "" Then
            ' Example with the default of 1800: a slot stamped 10:00:00 and checked at 10:30:01 is
            ' 1801 seconds old and is cleared; at 10:30:00 it is kept, because the test is
            ' strictly greater.
            If Now.Subtract(myAS1Zeit).TotalSeconds > MaxAlter Then
                ' Removing the identifier from the list lets ASKennung accept it again later.
                ' Replace removes every occurrence of that text, not only the one for this slot.
                myAlleKennungen = myAlleKennungen.Replace(myAS1kennung, "")
                myAS1kennung = ""
                myAS1Text = ""
            End If
        End If
        '2) Überprüfe AS2
        If myAS2kennung <> "" Then
            If Now.Subtract(myAS2Zeit).TotalSeconds > MaxAlter Then
                myAlleKennungen = myAlleKennungen.Replace(myAS2kennung, "")
                myAS2kennung = ""
                myAS2Text = ""
            End If
        End If
        '3) Überprüfe AS3
        If myAS3kennung <> "" Then
            If Now.Subtract(myAS3Zeit).TotalSeconds > MaxAlter Then
                myAlleKennungen = myAlleKennungen.Replace(myAS3kennung, "")
                myAS3kennung = ""
                myAS3Text = ""
            End If
        End If
        '4) Überprüfe AS4
        If myAS4kennung <> "" Then
            If Now.Subtract(myAS4Zeit).TotalSeconds > MaxAlter Then
                myAlleKennungen = myAlleKennungen.Replace(myAS4kennung, "")
                myAS4kennung = ""
                myAS4Text = ""
            End If
        End If
        '5) Überprüfe AS5
        If myAS5kennung <> "" Then
            If Now.Subtract(myAS5Zeit).TotalSeconds > MaxAlter Then
                myAlleKennungen = myAlleKennungen.Replace(myAS5kennung, "")
                myAS5kennung = ""
                myAS5Text = ""
            End If
        End If
    End Sub

    Public SonderAlarmJa As String = ""
    Public SonderAlarmNein As Boolean = False
    Public ObjektInfo1 As String = ""
    Public ObjektInfo2 As String = ""
    Public Quelle As String = ""
    Public MeldenderName As String = ""
    Public MeldenderTel As String = ""
    Public Betroffene As String = ""
    Public Bemerkung As String = ""

    ''' <summary>
    ''' Reads only from EC, not from the instance it is called on. It writes the header and 13
    ''' values, each followed by the delimiter, so the line ends with a delimiter. The field order
    ''' must match the indexes in String2EinsatzClass.
    ''' </summary>
    Public Function EinsatzClass2String(ByVal EC As EinsatzClass, ByVal Delimiter As String) As String
        Dim sBack As String = ":EC:" & Delimiter 'Headerkennung für den String
        sBack = sBack & EC.Aktiv.ToString & Delimiter
        ' The de-DE general pattern gives day.month.year hours:minutes:seconds.
        ' String2EinsatzClass parses it back with the same culture, so the two sides agree
        ' regardless of the machine's own culture.
        sBack = sBack & EC.Zeit.ToString(New System.Globalization.CultureInfo("de-DE")) & Delimiter
        sBack = sBack & EC.StichwortID & Delimiter
        ' In free-text fields the delimiter is swapped for "!" so they cannot split into extra
        ' fields. The parser does not reverse this, so any delimiter inside such a text comes back
        ' as "!".
        sBack = sBack & EC.StichwortText.Replace(Delimiter, "!") & Delimiter
        sBack = sBack & EC.Text.Replace(Delimiter, "!") & Delimiter
        sBack = sBack & EC.Ort.Replace(Delimiter, "!") & Delimiter
        sBack = sBack & EC.StrasseNummer.Replace(Delimiter, "!") & Delimiter
        sBack = sBack & EC.Hausnummer & Delimiter
        sBack = sBack & EC.ZielPrecision.ToString() & Delimiter
        ' en-US fixes the dot as decimal separator, so the value cannot clash with a comma
        ' delimiter and parses the same everywhere.
        sBack = sBack & EC.ZielN.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) & Delimiter
        sBack = sBack & EC.ZielE.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) & Delimiter
        sBack = sBack & EC.MeldenderName.Replace(Delimiter, "!") & Delimiter
        sBack = sBack & EC.MeldenderTel.Replace(Delimiter, "!") & Delimiter

        Return sBack
    End Function

    ''' <summary>
    ''' Builds a new object from a line written by EinsatzClass2String. If the delimiter is missing,
    ''' the header is not ":EC:" or there are too few fields, every field keeps its default.
    ''' </summary>
    Public Function String2EinsatzClass(ByVal sData As String, ByVal Delimiter As String) As EinsatzClass
        Dim ECBack As New EinsatzClass
        If sData.Contains(Delimiter) Then
            Dim sSplit() As String = Split(sData, Delimiter)
            ' A full line splits into 15 parts (header, 13 values and the empty piece after the
            ' trailing delimiter), so UBound is 14. A line without the two caller fields has
            ' UBound 12, which passes here but skips the block below.
            If sSplit(0) = ":EC:" And UBound(sSplit) > 10 Then
                ' Val reads the leading number and gives 0 for an empty or non-numeric field.
                ECBack.Aktiv = Val(sSplit(1))
                ' A time that does not parse throws out of this function. No default object is
                ' returned in that case.
                ECBack.Zeit = Date.Parse(sSplit(2), New System.Globalization.CultureInfo("de-DE"))
                ECBack.StichwortID = sSplit(3)
                ECBack.StichwortText = sSplit(4)
                ECBack.Text = sSplit(5)
                ECBack.Ort = sSplit(6)
                ECBack.StrasseNummer = sSplit(7)
                ECBack.Hausnummer = sSplit(8)
                ECBack.ZielPrecision = Val(sSplit(9))
                ' TryParse sets the target to 0 when the text is not a number, so a damaged
                ' coordinate becomes 0 rather than raising an error.
                Double.TryParse(sSplit(10), System.Globalization.NumberStyles.Any, New System.Globalization.CultureInfo("en-US"), ECBack.ZielN)
                Double.TryParse(sSplit(11), System.Globalization.NumberStyles.Any, New System.Globalization.CultureInfo("en-US"), ECBack.ZielE)
                ' Index 13 is read only when UBound is at least 13, so both caller fields are
                ' taken together or not at all.
                If UBound(sSplit) > 12 Then
                    ECBack.MeldenderName = sSplit(12)
                    ECBack.MeldenderTel = sSplit(13)
                End If
            End If
        End If
        Return ECBack
    End Function

End Class

''' <summary>
''' Has the same fields and defaults as CustImageNewClass, so values can be copied field by field
''' between the two.
''' </summary>
Public Class CustImageClass

    Public Filename As String
    Public CoordS As PointF
    Public CoordE As PointF
    Public XStart As Double
    Public XEnd As Double
    Public YStart As Double
    Public YEnd As Double
    Public PicXStart As Integer = 0
    Public PicYStart As Integer = 0
    Public PicWidth As Integer = 0
    Public PicHeight As Integer = 0
    Public ZoomMin As Integer = 17
    Public ZoomMax As Integer = 21

End Class

Public Class CustImageNewClass

    Public Filename As String
    Public CoordS As PointF
    Public CoordE As PointF
    Public XStart As Double
    Public XEnd As Double
    Public YStart As Double
    Public YEnd As Double
    Public PicXStart As Integer = 0
    Public PicYStart As Integer = 0
    Public PicWidth As Integer = 0
    Public PicHeight As Integer = 0
    Public ZoomMin As Integer = 17
    Public ZoomMax As Integer = 21

End Class

Public Class StichwortClass

    Public Code As String
    Public Klartext As String
    Public AF As String
End Class

''' <summary>
''' Its two writer methods produce a status line (:FZ:) and a position line (:FP:).
''' String2FahrzeugClass reads either one into a fresh object and leaves the fields of the other
''' kind at their defaults.
''' </summary>
Public Class FahrzeugClass
    Public FMS As String = ""
    Public ISSI1 As String = ""
    Public ISSI2 As String = ""
    Public ISSI3 As String = ""
    Public ISSI1name As String = ""
    Public ISSI2name As String = ""
    Public ISSI3name As String = ""
    Public Name As String = ""
    Public Funkrufname As String = ""
    Public Status As Integer = 0
    ''' <summary>
    ''' These times default to 01.01.2000 00:00. String2FahrzeugClass keeps that value for any
    ''' status time it cannot read.
    ''' </summary>
    Public ZeitStatus As DateTime = DateTime.Parse("01.01.2000 00:00:00")
    Public Info As String = ""
    Public Position As PointF = New PointF(0, 0)
    Public PositionWache As PointF = New PointF(0, 0)
    Public ZeitPosition As DateTime = DateTime.Parse("01.01.2000 00:00:00")

    Public Status1Zeit As DateTime = DateTime.Parse("01.01.2000 00:00:00")
    Public Status2Zeit As DateTime = DateTime.Parse("01.01.2000 00:00:00")
    Public Status3Zeit As DateTime = DateTime.Parse("01.01.2000 00:00:00")
    Public Status4Zeit As DateTime = DateTime.Parse("01.01.2000 00:00:00")
    Public Status6Zeit As DateTime = DateTime.Parse("01.01.2000 00:00:00")
    Public Status7Zeit As DateTime = DateTime.Parse("01.01.2000 00:00:00")
    Public Status8Zeit As DateTime = DateTime.Parse("01.01.2000 00:00:00")
    Public IconTZfile As String = ""
    Public IconEMfile As String = ""

    ''' <summary>
    ''' Reads only from Fahrzg. After the FMS, status and status time, it writes the per-status
    ''' times in the order 1, 2, 3, 4, 7, 8, 6, and the parser reads them by that same order.
    ''' </summary>
    Public Function FahrzeugClass2String(ByVal Fahrzg As FahrzeugClass, ByVal Delimiter As String) As String
        Dim sBack As String = ":FZ:" & Delimiter 'Headerkennung für den String
        sBack = sBack & Fahrzg.FMS & Delimiter
        sBack = sBack & Fahrzg.Status & Delimiter
        sBack = sBack & Fahrzg.ZeitStatus.ToString(New System.Globalization.CultureInfo("de-DE")) & Delimiter
        sBack = sBack & Fahrzg.Status1Zeit.ToString(New System.Globalization.CultureInfo("de-DE")) & Delimiter
        sBack = sBack & Fahrzg.Status2Zeit.ToString(New System.Globalization.CultureInfo("de-DE")) & Delimiter
        sBack = sBack & Fahrzg.Status3Zeit.ToString(New System.Globalization.CultureInfo("de-DE")) & Delimiter
        sBack = sBack & Fahrzg.Status4Zeit.ToString(New System.Globalization.CultureInfo("de-DE")) & Delimiter
        sBack = sBack & Fahrzg.Status7Zeit.ToString(New System.Globalization.CultureInfo("de-DE")) & Delimiter
        sBack = sBack & Fahrzg.Status8Zeit.ToString(New System.Globalization.CultureInfo("de-DE")) & Delimiter
        sBack = sBack & Fahrzg.Status6Zeit.ToString(New System.Globalization.CultureInfo("de-DE")) & Delimiter
        Return sBack
    End Function

    ''' <summary>
    ''' Coordinates go out with five decimals and a dot. The time goes out as the 64-bit
    ''' DateTime.ToBinary value, which keeps its kind for ToLocalTime on the reading side.
    ''' </summary>
    Public Function FahrzeugPos2String(ByVal Fahrzg As FahrzeugClass, ByVal Delimiter As String) As String
        Dim sBack As String = ":FP:" & Delimiter 'Headerkennung für den String
        sBack = sBack & Fahrzg.FMS & Delimiter
        sBack = sBack & Fahrzg.Position.X.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) & Delimiter
        sBack = sBack & Fahrzg.Position.Y.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) & Delimiter
        sBack = sBack & Fahrzg.ZeitPosition.ToBinary.ToString & Delimiter
        Return sBack
    End Function

    ''' <summary>
    ''' Both header kinds are checked one after the other on the same split. A line with another
    ''' header, or without the delimiter, returns an object with all defaults.
    ''' </summary>
    Public Function String2FahrzeugClass(ByVal sData As String, ByVal Delimiter As String) As FahrzeugClass
        Dim ZgBack As New FahrzeugClass
        If sData.Contains(Delimiter) Then
            Dim sSplit() As String = Split(sData, Delimiter)
            ' UBound above 2 guarantees indexes 1 to 3. Each later status time is read only if its
            ' own index exists.
            If sSplit(0) = ":FZ:" And UBound(sSplit) > 2 Then
                ZgBack.FMS = sSplit(1)
                ZgBack.Status = Val(sSplit(2))
                ' This parse sits outside the Try block, so a malformed status time throws to the
                ' caller.
                ZgBack.ZeitStatus = Date.Parse(sSplit(3), New System.Globalization.CultureInfo("de-DE"))
                ' The first status time that fails to parse ends the block. Times already assigned
                ' are kept, and the rest stay at their defaults.
                Try
                    ' Fields of five characters or fewer, such as an empty field, are skipped and
                    ' keep the default time.
                    If UBound(sSplit) > 3 AndAlso sSplit(4).Length > 5 Then ZgBack.Status1Zeit = Date.Parse(sSplit(4), New System.Globalization.CultureInfo("de-DE"))
                    If UBound(sSplit) > 4 AndAlso sSplit(5).Length > 5 Then ZgBack.Status2Zeit = Date.Parse(sSplit(5), New System.Globalization.CultureInfo("de-DE"))
                    If UBound(sSplit) > 5 AndAlso sSplit(6).Length > 5 Then ZgBack.Status3Zeit = Date.Parse(sSplit(6), New System.Globalization.CultureInfo("de-DE"))
                    If UBound(sSplit) > 6 AndAlso sSplit(7).Length > 5 Then ZgBack.Status4Zeit = Date.Parse(sSplit(7), New System.Globalization.CultureInfo("de-DE"))
                    If UBound(sSplit) > 7 AndAlso sSplit(8).Length > 5 Then ZgBack.Status7Zeit = Date.Parse(sSplit(8), New System.Globalization.CultureInfo("de-DE"))
                    If UBound(sSplit) > 8 AndAlso sSplit(9).Length > 5 Then ZgBack.Status8Zeit = Date.Parse(sSplit(9), New System.Globalization.CultureInfo("de-DE"))
                    If UBound(sSplit) > 9 AndAlso sSplit(10).Length > 5 Then ZgBack.Status6Zeit = Date.Parse(sSplit(10), New System.Globalization.CultureInfo("de-DE"))
                Catch ex As Exception
                End Try
            End If
            If sSplit(0) = ":FP:" And UBound(sSplit) > 2 Then
                ZgBack.FMS = sSplit(1)
                ' Val always reads a dot as the decimal point, which matches the en-US text
                ' written by FahrzeugPos2String.
                ZgBack.Position.X = Val(sSplit(2))
                ZgBack.Position.Y = Val(sSplit(3))
                ' The current time is the fallback when the line carries no time field or its
                ' value is 0.
                ZgBack.ZeitPosition = Now
                If UBound(sSplit) >= 4 AndAlso Val(sSplit(4)) <> 0 Then ZgBack.ZeitPosition = DateTime.FromBinary(Val(sSplit(4))).ToLocalTime
            End If
        End If
        Return ZgBack
    End Function

End Class

''' <summary>
''' ToString and the string constructor form a round trip over Delimiter2. The constructor reads
''' values by position and does not check the "TC" tag.
''' </summary>
Public Class TETRAgeraetClass
    Public Idx As Integer = 1
    Public Name As String = ""
    Public Mode As Integer = -1
    Public GSSI As String = ""
    Public GSSIname As String = ""
    Public LIP As Integer = 0
    Public RC As Integer = 0
    Public HomeDisplay As Integer = 0
    Public CallOut As Integer = 0

    Public Overrides Function ToString() As String
        ' Produces ten parts: the tag and nine values. Split on Delimiter2, this gives UBound 9,
        ' which satisfies every check in the constructor.
        Return "TC" & Delimiter2 & Idx.ToString & Delimiter2 & Name & Delimiter2 & Mode.ToString & Delimiter2 & GSSI & Delimiter2 & GSSIname & Delimiter2 & LIP.ToString & Delimiter2 & RC.ToString & Delimiter2 & HomeDisplay.ToString & Delimiter2 & CallOut.ToString
    End Function

    ''' <summary>
    ''' Fields whose indexes are missing keep their declared defaults. For example, a string with
    ''' UBound 7 sets everything up to RC but leaves HomeDisplay and CallOut at 0.
    ''' </summary>
    Public Sub New(ByVal Value As String)
        If Value.Contains(Delimiter2) Then
            Dim sSplit() As String = Split(Value, Delimiter2)
            ' Index 1 always exists here, because a string that contains the delimiter splits into
            ' at least two parts.
            Idx = Val(sSplit(1))
            If UBound(sSplit) > 6 Then
                Name = sSplit(2)
                Mode = Val(sSplit(3))
                GSSI = sSplit(4)
                GSSIname = sSplit(5)
                LIP = Val(sSplit(6))
                RC = Val(sSplit(7))
            End If
            If UBound(sSplit) > 7 Then
                HomeDisplay = Val(sSplit(8))
            End If
            If UBound(sSplit) > 8 Then
                CallOut = Val(sSplit(9))
            End If
        Else
            ' An Idx of 0 is what both constructors leave when no delimited text was given, in
            ' place of the field's default of 1.
            Idx = 0
        End If
    End Sub

    Public Sub New()
        Idx = 0
    End Sub

End Class

Public Class TCcallClass
    Public type As String = "call"
    Public ID As String = ""
    Public destSSI As String = ""
    Public destName As String = ""
    Public srcSSI As String = ""
    Public srcName As String = ""
    Public srcOPTA As String = ""
    ''' <summary>
    ''' tsStart takes the time at which the object is created. tsEnd stays at the default Date value
    ''' until something sets it.
    ''' </summary>
    Public tsStart As DateTime = Now
    Public tsEnd As DateTime
    Public radioID As Integer = 1
    Public radioName As String = ""
    Public callType As Integer = 1
    Public priority As Int16 = 0
    Public remark As String = ""
End Class


Public Class HotkeyClass
    Public KeyCode As Integer
    Public Modifier As Integer
    Public Kennung As String
    Public Text As String
    Public Opt As Boolean = False
End Class

Public Class FMEClass
    Public FME As String
    Public Text As String
    Public Prio As Integer
End Class

Public Class HausNrClass
    Public Ort As String
    Public Strasse As String
    Public Nr1 As Integer
    Public Nr2 As Integer
    Public Zusatz As String
    Public Nord As Double
    Public Ost As Double

End Class

Public Class PosClass

    Public Nord As Double = 0
    Public Ost As Double = 0
    Public Precision As Integer = 0

End Class

Public Class ObjektInfoClass

    Public Suche1 As String
    Public Suche2 As String
    Public Info1 As String
    Public Info2 As String

End Class

Public Class TerminClass
    Public DatumStart As DateTime
    Public DatumEnde As DateTime
    Public Text As String
    Public Beschreibung As String
    Public Ort As String
End Class

Public Class ObjektClass

    Public CoordN As Double
    Public CoordE As Double
    Public Layer As Integer
    Public IconID As Integer
    Public TextKurz As String
    Public TextLang As String
    Public ObjektInfo As String
    Public URL As String
    Public Pinsel As Brush = Brushes.White

End Class

Public Class edObjektClass
    Public ID As String = ""
    Public CoordN As Double = 0
    Public CoordE As Double = 0
    Public IconImg As Image = My.Resources.Pin_rot
    Public IconFile As String = ""
    Public NameKurz As String = ""
    Public Bemerkung As String = ""
    Public URL As String = ""
    Public Skalierung As Integer = 100
    Public Drehung As Integer = 0
    Public Sichtbar As Boolean = True 'wenn false, dann nur im Planer sichtbar
    Public Typ As String = ""
    Public Abschnitt As Integer = -1
    Public Anzahl As Integer = 0
    Public Zusatz As String = ""
    Public PfeilCoordN As Double = 0
    Public PfeilCoordE As Double = 0

End Class

Public Class OrtClass
    Implements System.IComparable
    Public Ort As String
    Public OrtLC As String
    Public CoordN As Double
    Public CoordE As Double

    ''' <summary>
    ''' Orders by Ort alone with culture-sensitive String.CompareTo. Two entries with the same Ort
    ''' compare equal even when their coordinates differ.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo

        ' Comparing against any other type, including Nothing, throws instead of returning an
        ' order.
        If Not TypeOf (obj) Is OrtClass Then Throw New ArgumentException("Objekte vom Typ OrtClass können nur mit anderen Objekten vom Typ OrtClass verglichen werden")

        Dim ocOrt As OrtClass = Me
        Dim ocVergleich As OrtClass = DirectCast(obj, OrtClass)

        Return ocOrt.Ort.CompareTo(ocVergleich.Ort)
    End Function
End Class

Public Class LabelClass
    Public Text As String = ""
    Public X As Integer = 0
    Public Y As Integer = 0
    Public Layer As Integer = 0
    Public IconID As Integer = 1
End Class

Public Class OrtStrClass
    Implements System.IComparable
    Public Ort As String
    Public Strasse As String
    Public Info As String
    Public CoordN As Double
    Public CoordE As Double

    ''' <summary>
    ''' Sorts by Ort first and, within the same Ort, by Strasse, so Array.Sort groups the streets of
    ''' each place together in alphabetical order.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo

        If Not TypeOf (obj) Is OrtStrClass Then Throw New ArgumentException("Objekte vom Typ OrtStrClass können nur mit anderen Objekten vom Typ OrtStrClass verglichen werden")

        Dim OS As OrtStrClass = Me
        Dim OSV As OrtStrClass = DirectCast(obj, OrtStrClass)

        Dim RetVal As Integer = OS.Ort.CompareTo(OSV.Ort)

        If RetVal = 0 Then
            Return OS.Strasse.CompareTo(OSV.Strasse)
        Else
            Return RetVal
        End If

    End Function

    ''' <summary>
    ''' Collects the streets of all entries whose Ort equals SuchOrt, in array order and with
    ''' duplicates kept. The result can feed a text box's autocomplete list.
    ''' </summary>
    Public Shared Function GetStrassenImOrt(ByVal SuchOrt As String, ByRef OrtStr As OrtStrClass()) As AutoCompleteStringCollection
        Dim strBack As New AutoCompleteStringCollection
        For i As Integer = LBound(OrtStr) To UBound(OrtStr)
            If OrtStr(i).Ort = SuchOrt Then
                strBack.Add(OrtStr(i).Strasse)
            End If
        Next
        Return strBack
    End Function

End Class
