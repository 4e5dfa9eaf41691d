' Turns the lines of a device configuration file into fields of the shared configDateDevice
' structure. ParseReadLine splits one line into a name and a value, and the caller then passes
' that pair to the handler for the section being read: GSM, PK, Key or SMS. Each handler picks the
' field by name, converts the text and stores it. Each returns 0 when the name is accepted and -1
' after a warning box for an unknown name. The Key and SMS handlers add one array slot per
' accepted line, so entries keep the order of the file.
Partial Public Class mainFormVS
	Inherits System.Windows.Forms.Form

	'Разобраная строка на NameParam = ValueParam'
	Private Sub ParseReadLine(ByVal inString As String, ByRef nameParam As String, ByRef valueParam As String)
		Dim found As Integer = 0

		' InStr gives the 1-based position of the first "=", so "A=5" gives 2, nameParam "A" and
		' valueParam "5"; a line without "=" gives 0 and a negative Mid length, so only lines
		' holding "=" should be passed.
		found = InStr(inString, "=", CompareMethod.Text)
		nameParam = Mid(inString, 1, found - 1)

		' A leading "* " marker is removed, so "* TYPE" becomes "TYPE"; Mid clips the length that
		' runs past the end.
		If nameParam(0) = "*" And nameParam(1) = " " Then
			nameParam = Mid(nameParam, 3, nameParam.Length)
		End If

		' The value is everything after the first "=", so any further "=" stays inside the value.
		valueParam = Mid(inString, found + 1, inString.Length)
	End Sub
	'Функция сохраняет параметры секции GSM в двумерном массиве'
	Private Function SaveReadParGSMInArr(ByVal nameParam As String, ByVal valueParam As String) As Integer
		Dim arrParam() As String = Nothing

		' A failed conversion in any branch shows the exception and a warning, but the function
		' still reaches Return 0, so the caller sees success.
		Try
			Select Case nameParam
				Case "TYPE"
					configDateDevice.sectionGSM.headGSM.type = CByte(valueParam)
				Case "SUBTYPE"
					configDateDevice.sectionGSM.headGSM.subType = CByte(valueParam)
				Case "SREV"
					configDateDevice.sectionGSM.headGSM.srev = CByte(valueParam)
				Case "SVER"
					configDateDevice.sectionGSM.headGSM.sver = CByte(valueParam)
				Case "HREV"
					configDateDevice.sectionGSM.headGSM.hrev = CByte(valueParam)
				Case "HVER"
					configDateDevice.sectionGSM.headGSM.hver = CByte(valueParam)
				Case "MOD_ID"
					Try
						' A negative number is stored as its absolute value; a value that cannot
						' be converted is ignored and the field keeps its previous content.
						configDateDevice.sectionGSM.headGSM.mod_id = Math.Abs(CInt(valueParam))
					Catch ex As Exception

					End Try
				Case "PROG_ID"
					configDateDevice.sectionGSM.PROG_ID = CUShort(valueParam)
				Case "PRIBOR"
					configDateDevice.sectionGSM.PRIBOR = CByte(valueParam)
				Case "PAROL"
					' The string is stored as an array of its characters.
					configDateDevice.sectionGSM.PAROL = CType(valueParam, Char())
				Case "UPRAV"
					configDateDevice.sectionGSM.UPRAV = CByte(valueParam)
				Case "POVTOR"
					configDateDevice.sectionGSM.POVTOR = CByte(valueParam)
				Case "USSD"
					configDateDevice.sectionGSM.USSD = CType(valueParam, Char())
				Case "T0", "T1", "T2", "T3", "T4", "T5", "T6", "T7", "T8", "T9"
					arrParam = StrCommaToOneDimenArr(valueParam)

					' Mid(nameParam, 2) is the digit after "T", so "T3" writes row 3 of TEL;
					' column 0 gets the first element unchanged.
					configDateDevice.sectionGSM.TEL(Mid(nameParam, 2), 0) = arrParam(0)
					' Columns 1 to Length-2 each take a flag. Only a two-character element counts,
					' and its second character decides the flag.
					For i = 1 To arrParam.Length - 2 '  Номер, в не зависимости от его длинны будет в длинных скобках, это не влияет ни на группу (бита настройки), ни на зону, где содержится, проверять не надо'
						If arrParam(i).Length = 2 Then
							If arrParam(i)(1) = " " Then
								configDateDevice.sectionGSM.TEL(Mid(nameParam, 2), i) = "-"
							Else
								' S, V, W or Z in either case is stored in upper case; any other
								' second character stores "-".
								Select Case UCase(arrParam(i)(1))
									Case "S", "V", "W", "Z"
										configDateDevice.sectionGSM.TEL(Mid(nameParam, 2), i) = UCase(arrParam(i)(1))
									Case Else
										configDateDevice.sectionGSM.TEL(Mid(nameParam, 2), i) = "-"
								End Select
							End If
						Else
							configDateDevice.sectionGSM.TEL(Mid(nameParam, 2), i) = "-"
						End If
					Next

					'является матерью, по ней выбириаются зоны'
					If configDateDevice.sectionGSM.TEL(Mid(nameParam, 2), 8) <> "S" Then
						configDateDevice.sectionGSM.TEL(Mid(nameParam, 2), 8) = "-"
					End If

					' With ten elements the loop fills columns 1 to 8, and element 9 is copied
					' unchanged into column 9; with any other count column 9 is not written here.
					If arrParam.Length = 10 Then
						'последний метод парметров - задержки прохождения сигнала по зонам '
						configDateDevice.sectionGSM.TEL(Mid(nameParam, 2), arrParam.Length - 1) = arrParam(arrParam.Length - 1)
					End If

				Case "PULT_POVTOR"
					configDateDevice.sectionGSM.PULT_POVTOR = CByte(valueParam)
				Case "U1"
					arrParam = StrCommaToOneDimenArr(valueParam)
					' An empty first element turns the sensor check off and zeroes both limits;
					' otherwise elements 0 and 1 become the minimum and maximum through implicit
					' conversion.
					If arrParam(0) = "" Then
						configDateDevice.sectionGSM.u1.thermMin = 0
						configDateDevice.sectionGSM.u1.thermMax = 0
						configDateDevice.sectionGSM.u1.enabledParam = False
					Else
						configDateDevice.sectionGSM.u1.thermMin = arrParam(0)
						configDateDevice.sectionGSM.u1.thermMax = arrParam(1)
						configDateDevice.sectionGSM.u1.enabledParam = True
					End If
				Case "U2"
					arrParam = StrCommaToOneDimenArr(valueParam)
					If arrParam(0) = "" Then
						configDateDevice.sectionGSM.u2.thermMin = 0
						configDateDevice.sectionGSM.u2.thermMax = 0
						configDateDevice.sectionGSM.u2.enabledParam = False
					Else
						configDateDevice.sectionGSM.u2.thermMin = arrParam(0)
						configDateDevice.sectionGSM.u2.thermMax = arrParam(1)
						configDateDevice.sectionGSM.u2.enabledParam = True
					End If
				Case "U3"
					arrParam = StrCommaToOneDimenArr(valueParam)
					If arrParam(0) = "" Then
						configDateDevice.sectionGSM.u3.thermMin = 0
						configDateDevice.sectionGSM.u3.thermMax = 0
						configDateDevice.sectionGSM.u3.enabledParam = False
					Else
						configDateDevice.sectionGSM.u3.thermMin = arrParam(0)
						configDateDevice.sectionGSM.u3.thermMax = arrParam(1)
						configDateDevice.sectionGSM.u3.enabledParam = True
					End If
				Case "U4"
					arrParam = StrCommaToOneDimenArr(valueParam)
					If arrParam(0) = "" Then
						configDateDevice.sectionGSM.u4.numSens = 0
						configDateDevice.sectionGSM.u4.thermoStabil = 0
						configDateDevice.sectionGSM.u4.isIncrease = False
						configDateDevice.sectionGSM.u4.enabledParam = False
					Else
						' U4 reads three elements: sensor number, stabilisation value and the
						' direction flag.
						configDateDevice.sectionGSM.u4.numSens = arrParam(0)
						configDateDevice.sectionGSM.u4.thermoStabil = arrParam(1)
						configDateDevice.sectionGSM.u4.isIncrease = arrParam(2)
						configDateDevice.sectionGSM.u4.enabledParam = True
					End If
				Case "Z0", "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9"
					' The digit after "Z" picks the slot, and the raw value text is stored.
					configDateDevice.sectionGSM.z0_9(Mid(nameParam, 2)) = valueParam
				Case Else
					MsgBox(" Внимание! Параметр " & nameParam & " секции GSM, не является зарегистрированным, описание его отсутствует в конфигурационном файле!!!", MsgBoxStyle.Exclamation)
					Return -1

			End Select

		Catch ex As Exception
			MsgBox(ex.ToString)
			MsgBox(" Внимание! Ошибка при анализе параметра или сохранения его значения!)", MsgBoxStyle.Exclamation)
		End Try

		Return 0
	End Function
	''' <summary>
	''' Функция сохраняет параметры секции PK в двумерном массиве. Имеет спецобработку для сунны РЕЛЕ
	''' </summary>
	''' <param name="nameParam">Пришедшее название пар-ра 
	''' </param>
	''' <param name="valueParam">Пришедшее значение пар-ра
	''' </param>
	''' <param name="isNewTypDevice">Функция проверяет пришедшее значение пар-ра LIVE, и делает вывод о новом типе устройства(ГОЛУБЛЬ) или старом(MIRAVIO-ДОМ)</param>
	''' <returns>Код ошибки
	'''0 - успех
	'''-1 - ошибка
	''' </returns>
	''' <remarks></remarks>
	Private Function SaveReadParPKInArr(ByVal nameParam As String, ByVal valueParam As String, ByRef isNewTypDevice As Integer) As Integer
		Dim arrParam() As UInteger

		' Unlike the GSM handler, this Select has no enclosing Try, so a failed conversion here
		' goes up to the caller.
		Select Case nameParam
			Case "TYPE"
				configDateDevice.sectionPK.headPK.TYPE = CByte(valueParam)
			Case "SUBTYPE"
				configDateDevice.sectionPK.headPK.SUBTYPE = CByte(valueParam)
			Case "SREV"
				configDateDevice.sectionPK.headPK.SREV = CByte(valueParam)
			Case "SVER"
				configDateDevice.sectionPK.headPK.SVER = CByte(valueParam)
			Case "HREV"
				configDateDevice.sectionPK.headPK.HREV = CByte(valueParam)
			Case "HVER"
				configDateDevice.sectionPK.headPK.HVER = CByte(valueParam)
			Case "MOD_ID"
				Try
					configDateDevice.sectionPK.headPK.MOD_ID = CInt(valueParam)
				Catch ex As Exception

				End Try
			Case "TYPES"
				arrParam = StrCommaToArrUint32(valueParam)
				For i = 0 To arrParam.Length - 1
					' At most confZones values are taken; later elements of the list are skipped.
					If i >= confZones Then
						'Невернные значения, пришедшего массива, удаляем'
						Exit For
					End If
					configDateDevice.sectionPK.TYPES(i) = ConvTypeZoneToValueInDB(arrParam(i))
				Next

			Case "MODE"
				arrParam = StrCommaToArrUint32(valueParam)
				' MODE and PART are filled element by element from index 0.
				For i = 0 To arrParam.Length - 1
					configDateDevice.sectionPK.MODE(i) = arrParam(i)
				Next
			Case "PART"
				arrParam = StrCommaToArrUint32(valueParam)
				For i = 0 To arrParam.Length - 1
					configDateDevice.sectionPK.PART(i) = arrParam(i)
				Next
			Case "RELAY1", "RELAY2", "RELAY3", "RELAY4"
				arrParam = StrCommaToArrUint32(valueParam)
				' Mid(nameParam, 6) is the digit after "RELAY", so "RELAY2" writes row 1. Column 0
				' gets the first element narrowed to a byte, and column 1 gets the second.
				configDateDevice.sectionPK.RELAY(CInt(Mid(nameParam, 6)) - 1, 0) = CByte(arrParam(0)) 'TYPE+PART'
				configDateDevice.sectionPK.RELAY(CInt(Mid(nameParam, 6)) - 1, 1) = arrParam(1)
			Case "D1"
				configDateDevice.sectionPK.D1 = CUShort(valueParam)
			Case "D2"
				configDateDevice.sectionPK.D2 = CByte(valueParam)
			Case "D3"
				configDateDevice.sectionPK.D3 = CByte((valueParam))
			Case "D4"
				configDateDevice.sectionPK.D4 = CByte((valueParam))
			Case "D5"
				configDateDevice.sectionPK.D5 = CByte((valueParam))
				' A positive D5 forces TYPES(0) to 1. A TYPES line read later in the file
				' overwrites this, so the result depends on line order.
				If CDbl(valueParam) > 0 Then
					configDateDevice.sectionPK.TYPES(0) = 1
				End If
			Case "E1"
				configDateDevice.sectionPK.E1 = CByte(valueParam)
			Case "E2"
				' A value starting with "0x" is passed whole, prefix included, to ConvHexToStr,
				' and the result is then narrowed to a byte.
				If Mid(valueParam, 1, 2) = "0x" Then
					'приведение hex переменной'
					configDateDevice.sectionPK.E2 = CByte(ConvHexToStr(Mid(valueParam, 1, valueParam.Length)))
				Else
					configDateDevice.sectionPK.E2 = CByte(valueParam)
				End If
			Case "DOUBLE"
				configDateDevice.sectionPK.logicDOUBLE = CByte(valueParam)
			Case "LIVE"
				' The file value is scaled by 10, so "1.5" is stored as 15.
				configDateDevice.sectionPK.LIVE = CDbl(valueParam) * 10 'Умножаем на 10, переводя данные в [с], т.к в программе и протоколе время задается именно в с.'
				Try
					' Any LIVE line sets the device-kind flag to 2, whatever its value, and the
					' caller receives it through the ByRef argument.
					isNewTypDevice = 2
				Catch ex As Exception

				End Try
			Case Else
				MsgBox(" Внимание! Параметр " & nameParam & " секции PK, не является зарегистрированным, описание его отсутствует в конфигурационном файле!!!", MsgBoxStyle.Exclamation)
				Return -1
		End Select
		Return 0
	End Function

	'Функция сохраняет параметры секции Key в двумерном массиве'
	Private Function SaveReadParKeyInArr(ByVal nameParam As String, ByVal valueParam As String, ByVal numParametr As Integer) As Integer
		Dim arrParam As String = ""

		' The value must be exactly 18 characters: 2 leading characters, a 12-character id, 2 for
		' the card lock and 2 for the fob lock. Any other length is rejected before the array
		' grows.
		If valueParam.Length <> (2 + 12 + 2 + 2) Then '2 символа - постоянные, тип пульта, тип номера, ; 12 - id номер; 2 - замочек (пластик карта); 2 - замочек (RF брелок), пишу на перспективу 4 замочка'
			MsgBox(" Внимание! Длина значения параметра Ключ НЕ равна (заданным по документации) 18 байтам!!!", MsgBoxStyle.Exclamation)
			Return -1
		End If

		' Only names beginning with "TM" are keys; the rest of the name is not used.
		Select Case Mid(nameParam, 1, 2)
			Case "TM"
				Try
					' The new upper bound equals the old Length, which adds one slot. numParametr
					' must be the index of that new slot, which is the number of keys already
					' stored.
					ReDim Preserve configDateDevice.sectionKey(configDateDevice.sectionKey.Length) 'Увеличили массив до нового размера (сдвинули на +1)'
					' Characters 3-14 are the id, 15-16 the tail and 17-18 the lock, matching the
					' length check above.
					configDateDevice.sectionKey(numParametr).keyID = Mid(valueParam, 3, 12)
					configDateDevice.sectionKey(numParametr).tailOfKey = Mid(valueParam, 15, 2)
					configDateDevice.sectionKey(numParametr).keyLock = Mid(valueParam, 17, 2)
				Catch ex As Exception
					' After an error the message is shown but the function still returns 0.
					MsgBox(ex.ToString)
					MsgBox(" Внимание! Ошибка при обработки данных ключа. Возможная причина: недопустимые символы в значении, длинна данных мала!)", MsgBoxStyle.Exclamation)
				End Try
			Case Else
				MsgBox(" Внимание! Параметр " & nameParam & " секции Key, не является зарегистрированным, описание его отсутствует в конфигурационном файле!!!", MsgBoxStyle.Exclamation)
				Return -1
		End Select
		Return 0
	End Function

	'Функция сохраняет параметры секции SMS в двумерном массиве'
	Private Function SaveReadParSMSInArr(ByVal nameParam As String, ByVal valueParam As String) As Integer
		Dim arrParam As String = ""

		' Only names beginning with "ZN" are accepted as zone texts.
		Select Case Mid(nameParam, 1, 2)
			Case "ZN"
				Try
					' One slot is added per accepted line, and both writes below go to that last
					' slot.
					ReDim Preserve configDateDevice.sectionConfNameZone(configDateDevice.sectionConfNameZone.Length) 'Увеличили массив до нового размера (сдвинули на +1)'
					' The zone number is the rest of the name, so "ZN12" gives "12".
					configDateDevice.sectionConfNameZone(configDateDevice.sectionConfNameZone.Length - 1).numZone = Mid(nameParam, 3)
					' Mid from position 1 takes the whole value as the SMS text.
					configDateDevice.sectionConfNameZone(configDateDevice.sectionConfNameZone.Length - 1).textSms = Mid(valueParam, 1)
				Catch ex As Exception
					MsgBox(ex.ToString)
					MsgBox(" Внимание! Ошибка при обработки данных SMS. Возможная причина: недопустимые символы в значении, длинна данных мала!)", MsgBoxStyle.Exclamation)
				End Try
			Case Else
				MsgBox(" Внимание! Параметр " & nameParam & " секции (SMS) 'Конфигурация имен зон', не является зарегистрированным, описание его отсутствует в конфигурационном файле!!!", MsgBoxStyle.Exclamation)
				' An unknown name returns -1 without changing sectionConfNameZone.
				Return -1
		End Select
		Return 0
	End Function


End Class
