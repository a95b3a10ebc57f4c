' Defines classes that XmlSerializer maps to and from an XML document with a MoneyData root, which
' holds an Obdobi element and a list of Zamestnanec elements. Each public field becomes a child
' element named after the field, and nested classes become nested elements. Every field ending in
' Specified follows the XmlSerializer pairing convention: when it is False, the matching value
' element is left out on write, and it is set True on read when that element is present.
Imports System.Xml.Serialization

Namespace MoneyS3

''' <summary>
''' The root element carries no namespace, and IsNullable False means no xsi:nil form is written for
''' it.
''' </summary>
<XmlRootAttribute([Namespace]:="", IsNullable:=False)>
Public Class MoneyData
	Public Obdobi As MoneyDataObdobi
	''' <summary>
	''' Serialized as a SeznamZamestnancu wrapper element whose children are each named Zamestnanec.
	''' </summary>
	<XmlArrayItem("Zamestnanec", IsNullable:=False)>
	Public SeznamZamestnancu() As MoneyDataZamestnanec
End Class

Public Class MoneyDataObdobi
	Public Mesic As String
	''' <summary>
	''' Rok stays a string in code but is typed as xs:gYear for the serializer.
	''' </summary>
	<XmlElement(DataType:="gYear")>
	Public Rok As String
End Class

Public Class zamestnanecMzPriplatek
	Public Zkratka As String
	Public PripHodin As Decimal
	''' <summary>
	''' False on write drops PripHodin from the output.
	''' </summary>
	<XmlIgnore>
	Public PripHodinSpecified As Boolean
End Class

Public Class zamestnanecMzdovePriplatky
	Public PrescasHodin As Decimal
	<XmlIgnore>
	Public PrescasHodinSpecified As Boolean
	Public SvatkyHodin As Decimal
	<XmlIgnore>
	Public SvatkyHodinSpecified As Boolean
	Public SobotaNedeleHodin As Decimal
	<XmlIgnore>
	Public SobotaNedeleHodinSpecified As Boolean
	Public ProstrediHodin As Decimal
	<XmlIgnore>
	Public ProstrediHodinSpecified As Boolean
	Public NocHodin As Decimal
	<XmlIgnore>
	Public NocHodinSpecified As Boolean
	Public PohotovostHodin As Decimal
	<XmlIgnore>
	Public PohotovostHodinSpecified As Boolean
End Class

Public Class zamestnanecOdpracovano
	''' <summary>
	''' No Specified partners here, so both values are always written, including zero.
	''' </summary>
	Public OdpracDnu As Decimal
	Public OdpracHodin As Decimal
End Class

Public Class zamestnanecPracovniFond
	Public FondDnu As Decimal
	Public FondHodin As Decimal
End Class

Public Class nepritomnostObdobi
	''' <summary>
	''' The date DataType writes only the date part of Datum, so any time of day is lost on a round
	''' trip.
	''' </summary>
	<XmlElement(DataType:="date")>
	Public Datum As DateTime
	Public OdpracHodin As Decimal
	<XmlIgnore>
	Public OdpracHodinSpecified As Boolean
End Class

Public Class nepritomnost
	''' <summary>
	''' Typ has no Specified partner, so it is always written.
	''' </summary>
	Public Typ As Decimal
	Public Zacatek As nepritomnostObdobi
	Public Konec As nepritomnostObdobi
	Public KalDnu As Decimal
	<XmlIgnore>
	Public KalDnuSpecified As Boolean
	Public PracDnu As Decimal
	<XmlIgnore>
	Public PracDnuSpecified As Boolean
	Public PracHodin As Decimal
	<XmlIgnore>
	Public PracHodinSpecified As Boolean
	Public SvatkyDnu As Decimal
	<XmlIgnore>
	Public SvatkyDnuSpecified As Boolean
	Public SvatkyHodin As Decimal
	<XmlIgnore>
	Public SvatkyHodinSpecified As Boolean
End Class

''' <summary>
''' Lets the serializer accept a MoneyDataZamestnanec where a zamestnanec is declared, marking it
''' with xsi:type.
''' </summary>
<XmlInclude(GetType(MoneyDataZamestnanec))>
Public Class zamestnanec
	Public OsobniCislo As String
	<XmlArrayItem("Nepritomnost", IsNullable:=False)>
	Public SeznamNepritomnosti() As nepritomnost
	Public PracovniFond As zamestnanecPracovniFond
	Public Odpracovano As zamestnanecOdpracovano
	Public MzdovePriplatky As zamestnanecMzdovePriplatky
	<XmlArrayItem("MzPriplatek", IsNullable:=False)>
	Public SeznamMzPriplatku() As zamestnanecMzPriplatek
End Class

''' <summary>
''' Adds no members and serves as the item type of SeznamZamestnancu.
''' </summary>
Public Class MoneyDataZamestnanec
	Inherits zamestnanec
End Class

End Namespace
