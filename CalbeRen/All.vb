' Generates passwords and reads Active Directory schema metadata. A password comes either from a
' mask template whose placeholders are expanded one at a time, or from a set of allowed character
' classes filled position by position. Every random choice goes through a Random subclass backed
' by the cryptographic generator. The two schema classes take a SyriVanLDAPBinding for the
' connection. One reads an attribute's definition once, at construction, and exposes it through
' read-only properties. The other lists a schema class's optional and then mandatory attribute
' names.
#Region "Imports"

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Collections
Imports System.Text
Imports System.DirectoryServices
Imports SolreNo
Imports CalbeRen.ActiveDirectory

Imports System.Windows.Forms

#End Region

Public Class PasswordGenerator

#Region "Fields"

	''' <summary>
	''' Filled lazily from words.txt on the first word request. It stays Nothing after a failed
	''' read, so the next request tries the file again.
	''' </summary>
	Private arrWords() As String
       ''' <summary>
       ''' Declared as Random but holding a SecureRandom, so each Next call made through rnd scales
       ''' a value from the overridden Sample.
       ''' </summary>
       Dim rnd As Random = New SecureRandom
       Const maxPasswordLength As Int16 = 127

#End Region

       Private Class SecureRandom
           Inherits Random

           Private ReadOnly rng As New System.Security.Cryptography.RNGCryptoServiceProvider

           ''' <summary>
           ''' Draws 64 random bits and keeps the top 53 by shifting right 11, which is the
           ''' precision of a Double. Dividing by 2^53 gives a value in [0, 1); all bits set gives
           ''' (2^53-1)/2^53, just under 1.
           ''' </summary>
           Protected Overrides Function Sample() As Double
               Dim bytes(7) As Byte
               rng.GetBytes(bytes)
               Return (BitConverter.ToUInt64(bytes, 0) >> 11) / (1UL << 53)
           End Function
       End Class

#Region "Password With Mask"

       ''' <summary>
       ''' %username% is expanded first; otherwise its leading "%u" would be taken as an uppercase
       ''' placeholder. Each loop replaces only the leftmost match, so every occurrence gets its own
       ''' random value. For example, "%p%d%d" becomes a proper-cased word followed by two separate
       ''' digits. Text inserted by an earlier loop is scanned by the later loops.
       ''' </summary>
       Private Function generatePasswordWithMask(ByVal userName As String, ByVal passwordMask As String) As String
           Dim strPass As String = passwordMask

           While strPass.IndexOf("%username%") >= 0
               strPass = replaceFirst(strPass, "%username%", userName)
           End While
           While strPass.IndexOf("%d") >= 0
               strPass = replaceFirst(strPass, "%d", randomDigit)
           End While
           While strPass.IndexOf("%l") >= 0
               strPass = replaceFirst(strPass, "%l", randomLowercase)
           End While
           While strPass.IndexOf("%u") >= 0
               strPass = replaceFirst(strPass, "%u", randomUppercase)
           End While
           While strPass.IndexOf("%s") >= 0
               strPass = replaceFirst(strPass, "%s", randomSymbol)
           End While
           While strPass.IndexOf("%w") >= 0
               strPass = replaceFirst(strPass, "%w", randomWord)
           End While
           While strPass.IndexOf("%m") >= 0
               strPass = replaceFirst(strPass, "%m", randomMixedCaseWord)
           End While
           While strPass.IndexOf("%p") >= 0
               strPass = replaceFirst(strPass, "%p", StrConv(randomWord, VbStrConv.ProperCase))
           End While
           Return strPass
       End Function

       Private Sub readWords()
           arrWords = Nothing

           Dim pfile As String = Path.Combine(My.Application.Info.DirectoryPath, "words.txt")

           Dim sr As StreamReader = Nothing
           Try
               sr = New StreamReader(pfile)
               ' Line feeds are removed and the text is split on carriage returns, dropping empty
               ' entries. A CRLF file therefore yields one word per line, with blank lines
               ' skipped.
               arrWords = sr.ReadToEnd().Replace(ControlChars.Lf, "").ToString().Split(New Char() {ControlChars.Cr}, StringSplitOptions.RemoveEmptyEntries)
               sr.Close()
           Catch ex As Exception
               ' On failure arrWords stays Nothing, and randomWord turns that into an IOException
               ' after showing this message.
               MessageBox.Show("Unable to read from words list", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
           Finally
               If Not sr Is Nothing Then
                   sr.Close()
               End If
           End Try
       End Sub

       Private Function randomWord() As String
           If arrWords Is Nothing Then
               readWords()
           End If
           If arrWords Is Nothing OrElse arrWords.Length = 0 Then
               Throw New IOException("Unable to read from words list")
           End If
           Dim nWords As Int32 = arrWords.Length
           ' Next(nWords) returns 0 to nWords-1, so any index in the list is valid.
           randomWord = arrWords(rnd.Next(nWords))
       End Function

       Private Function randomMixedCaseWord() As String
           Dim strb As StringBuilder = New StringBuilder

           Dim strWord As String = randomWord()
           Dim c As Char
           Dim blnLast As Boolean = False
           For Each c In strWord
               ' Next(1, 3) returns 1 or 2, so each character is uppercased with even odds.
               ' Characters without an uppercase form pass through unchanged.
               If rnd.Next(1, 3) > 1 Then
                   strb.Append(Char.ToUpper(c))
               Else
                   strb.Append(c)
               End If
           Next

           Return strb.ToString()
       End Function

       Private Function replaceFirst(ByVal str As String, ByVal findStr As String, ByVal replaceStr As String) As String
           ' Splits at the first match and rejoins around the replacement. For "ab%dcd" with "%d"
           ' at index 2, this gives "ab" + replaceStr + "cd". The caller must check that findStr
           ' is present, because an index of -1 would make Substring throw.
           Return str.Substring(0, str.IndexOf(findStr)) + replaceStr + str.Substring(str.IndexOf(findStr) + findStr.Length, str.Length - str.IndexOf(findStr) - findStr.Length)
       End Function

#End Region

	''' <summary>
	''' A non-empty mask overrides every other argument. passwordLength is converted to a number by
	''' the For loop, and a value below 1 returns an empty string.
	''' </summary>
	Public Function GeneratePassword(ByVal userName As String, ByVal passwordLength As String, ByVal blnLowercase As Boolean, _
		ByVal blnDigits As Boolean, ByVal blnUppercase As Boolean, ByVal blnSymbols As Boolean, _
		ByVal passwordMask As String) As String

           If passwordMask <> "" Then
               Return generatePasswordWithMask(userName, passwordMask)
           End If

           ' With no class selected, the password falls back to lowercase letters only.
           If Not blnLowercase And Not blnDigits And Not blnUppercase And Not blnSymbols Then
               blnLowercase = True
           End If

		Dim i As Integer
		Dim blnDigit As Boolean
		Dim blnHasLowercase As Boolean
		Dim blnSymbol As Boolean
		Dim blnHasUppercase As Boolean
		Dim intType As Integer
		Dim strChar As String
		Dim strReturnPassword As String = ""

		For i = 1 To passwordLength
			Randomize()
			strChar = ""
			' A randomly chosen class may be disabled, which leaves strChar empty. The loop then
			' draws again until an enabled class produces a character.
			While strChar = ""
				intType = rnd.Next(1, 5)
				' Once fewer than five positions remain, the first enabled class not yet used is
				' forced, in the order lowercase, uppercase, digit, symbol. For a length of 8,
				' this starts at i = 4 (8 - 4 = 4), leaving five positions to cover up to four
				' classes.
				If passwordLength - i < 5 Then
					If Not blnHasLowercase And blnLowercase Then
						intType = 1
					ElseIf Not blnHasUppercase And blnUppercase Then
						intType = 2
					ElseIf Not blnDigit And blnDigits Then
						intType = 3
					ElseIf Not blnSymbol And blnSymbols Then
						intType = 4
					End If
				End If
                   Select Case intType
                       Case 1
                           If blnLowercase Then
                               strChar = randomLowercase()
                               blnHasLowercase = True
                           End If
                       Case 2
                           If blnUppercase Then
                               strChar = randomUppercase()
                               blnHasUppercase = True
                           End If
                       Case 3
                           If blnDigits Then
                               strChar = randomDigit()
                               blnDigit = True
                           End If
                       Case 4
                           If blnSymbols Then
                               strChar = randomSymbol()
                               blnSymbol = True
                           End If
                   End Select
			End While
               strReturnPassword = strReturnPassword & strChar
		Next
		Return strReturnPassword
	End Function
	Private Function randomUppercase() As String
           ' 65 to 90 are the ASCII codes for A to Z.
           Return Chr(rnd.Next(65, 91))
       End Function

	Private Function randomLowercase() As String
           ' 97 to 122 are the ASCII codes for a to z.
           Return Chr(rnd.Next(97, 123))
	End Function

	Private Function randomDigit() As String
           ' Next(10) returns 0 to 9.
           Return CStr(rnd.Next(10))
	End Function

       Private Function randomSymbol() As String
           ' One of four ASCII punctuation ranges is picked with equal odds, whatever its size:
           ' 33-47, 58-64, 91-96 or 123-126. A character in the four-character range is therefore
           ' picked more often than one in the fifteen-character range.
           Dim intp As Int32 = rnd.Next(1, 5)
           Select Case intp
               Case 1
                   Return Chr(rnd.Next(33, 48))
               Case 2
                   Return Chr(rnd.Next(58, 65))
               Case 3
                   Return Chr(rnd.Next(91, 97))
               Case Else
                   Return Chr(rnd.Next(123, 127))
           End Select
       End Function

End Class

''' <summary>
''' Holds one attribute's schema definition, read once when the object is built.
''' </summary>
Public Class SyriVanADSchemaProperty
	Dim deProperty As New DirectoryEntry
	Private _propertyName As String
	Private _isSingleValued As Boolean
	Private _rangeLower As Integer
	Private _rangeUpper As Integer
	Private _syntax As String

	''' <summary>
	''' The schema query runs inside the constructor, so a lookup failure surfaces as an exception
	''' from New.
	''' </summary>
	Public Sub New(ByRef adBinding As SyriVanLDAPBinding, ByVal propertyName As String)
		MyBase.New()
		_propertyName = propertyName
		readSchema(adBinding)
	End Sub

	Public ReadOnly Property PropertyName() As String
		Get
			Return _propertyName
		End Get
	End Property
	Public ReadOnly Property IsSingleValued() As Boolean
		Get
			Return _isSingleValued
		End Get
	End Property

	Public ReadOnly Property RangeUpper() As Integer
		Get
			Return _rangeUpper
		End Get
	End Property
	Public ReadOnly Property RangeLower() As Integer
		Get
			Return _rangeLower
		End Get
	End Property
	Public ReadOnly Property AttributeSyntax() As String
		Get
			Return _syntax
		End Get
	End Property


	''' <summary>
	''' Translates the attributeSyntax string read from the schema into the framework enumeration.
	''' Any value without a matching Case throws.
	''' </summary>
	Public ReadOnly Property Syntax() As System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax
		Get
			Select Case _syntax
				Case "2.5.5.8"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.Bool
				Case "2.5.5.9"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.Int
				Case "2.5.5.9"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.Enumeration
				Case "2.5.5.16"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.Int64
				Case "2.5.5.2"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.Oid
				Case "2.5.5.3"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.CaseExactString
				Case "2.5.5.4"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.CaseIgnoreString
				Case "2.5.5.5"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.PrintableString
				Case "2.5.5.5"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.IA5String
				Case "2.5.5.6"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.NumericString
				Case "2.5.5.10"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.OctetString
				Case "2.5.5.12"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.DirectoryString
				Case "2.5.5.15"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.SecurityDescriptor
				Case "2.5.5.17"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.Sid
				Case "2.5.5.11"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.UtcTime
				Case "2.5.5.11"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.GeneralizedTime
				Case "2.5.5.1"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.DN
				Case "2.5.5.7"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.DNWithBinary
				Case "2.5.5.10"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.ReplicaLink
				Case "2.5.5.13"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.PresentationAddress
				Case "2.5.5.14"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.DNWithString
				Case "2.5.5.14"
					Return System.DirectoryServices.ActiveDirectory.ActiveDirectorySyntax.AccessPointDN
				Case Else
					Throw New Exception("Unknown directory syntax")
			End Select
		End Get
	End Property

	Private Sub readSchema(ByRef adBinding As SyriVanLDAPBinding)
		Dim deSchema As DirectoryEntry = Nothing
		Dim dsSchema As DirectorySearcher = Nothing
		Dim colResults As SearchResultCollection = Nothing
		Try
			deSchema = adBinding.GetSchemaEntry()
			' Matches attributeSchema objects by LDAPDisplayName, with propertyName inserted into
			' the filter as given. Only the four needed properties are loaded.
			dsSchema = New DirectorySearcher(deSchema, "(&(objectclass=Attributeschema)(LDAPDisplayName=" & _propertyName & "))")
			dsSchema.PropertiesToLoad.AddRange(New String() {"isSingleValued", "rangeLower", "rangeUpper", "attributeSyntax"})
			colResults = dsSchema.FindAll
			' If several entries match, the last one wins. If none match, the fields keep their
			' defaults: False, 0, 0 and Nothing.
			For Each srObject As SearchResult In colResults
				_isSingleValued = srObject.Properties("isSingleValued")(0)
				_syntax = srObject.Properties("attributeSyntax")(0).ToString()
				' A missing rangeLower is read as 0 and a missing rangeUpper as Int32.MaxValue, so
				' callers can compare against the range without checking for absence.
				If srObject.Properties("rangeLower").Count > 0 Then
					_rangeLower = srObject.Properties("rangeLower")(0)
				Else
					_rangeLower = 0
				End If
				If srObject.Properties("rangeUpper").Count > 0 Then
					_rangeUpper = srObject.Properties("rangeUpper")(0)
				Else
					_rangeUpper = Int32.MaxValue
				End If
			Next
		Catch ex As Exception
			' Rethrows with the same message and keeps the original exception as InnerException.
			Throw New Exception(ex.Message, ex)
		Finally
			' Releases the searcher, the result collection and the schema entry created for this
			' one query, whether or not it succeeded.
			If Not dsSchema Is Nothing Then dsSchema.Dispose()
			If Not colResults Is Nothing Then colResults.Dispose()
			If Not deSchema Is Nothing Then deSchema.Dispose()
		End Try
	End Sub

	Public Sub Dispose()
		deProperty.Dispose()
	End Sub
End Class

Public Class SyriVanADSchemaObject
	Dim deObject As New DirectoryEntry

	Private adBinding As SyriVanLDAPBinding
	Public Sub New(ByRef adBinding As SyriVanLDAPBinding, ByVal className As String)
		MyBase.New()

		Me.adBinding = adBinding

		' Binds to the class definition under the binding's base path plus "/schema/" plus
		' className, using the binding's credentials and authentication type.
		deObject = New DirectoryEntry(adBinding.LDAPBaseBind + "/schema/" + className, adBinding.UserName, adBinding.Password, adBinding.AuthenticationType)
	End Sub
	Public Function Attributes() As ArrayList
		Dim Attr As String
		Dim colReturnAttributes As New ArrayList

		' NativeObject is the underlying directory COM object. OptionalProperties and
		' MandatoryProperties are reached on it through late binding.
		Dim deSchema As Object = deObject.NativeObject

		' Optional attribute names are added first and mandatory ones after, so the list keeps
		' that order.
		For Each Attr In deSchema.OptionalProperties
			Try
				colReturnAttributes.Add(Attr)
			Catch err As Exception
				' A failed add shows the error and moves on to the next name instead of stopping
				' the listing.
				MsgBox(err.ToString)
			End Try
		Next
		For Each Attr In deSchema.MandatoryProperties
			Try
				colReturnAttributes.Add(Attr)
			Catch err As Exception
				MsgBox(err.ToString)
			End Try
		Next
		Return colReturnAttributes
	End Function
	Public Sub Dispose()
		' Any error raised while releasing the entry is discarded.
		Try
			deObject.Dispose()
		Catch ex As Exception

		End Try
	End Sub
End Class
