Imports System.Collections.Generic
Imports Common

Partial  Public Class HbOdds
    Implements IDisposable


#Region "SQL文生成"
    ''' <summary>
    ''' 商品・得意先マスタ出力条件SQL生成
    ''' </summary>
    ''' <param name="mstType">マスタ種別 0:商品、それ以外:得意先</param>
    ''' <returns>SQL文</returns>
    Private Function GetHbSQLCondition(ByVal mstType As Integer) As String

        ' The result is either an empty string or ' AND ' followed by one condition from field
        ' mode or from code-list mode, never both.
        Dim tblDiv() As String
        ' strCode is the loop variable of the product code list and is overwritten inside the loop
        ' with its converted text, so every test after the conversion sees the converted entry and
        ' not the one typed in the setting.
        Dim strCode As String
        ' tblStrCode is assigned only for a product entry that holds a hyphen after its first
        ' character, and it is replaced for each such entry, so bounds never carry over from one
        ' range entry to the next.
        Dim tblStrCode() As String
        ' tmpCode does for the customer list what strCode does for products: it takes each
        ' comma-separated entry in turn and is then overwritten with the converted text.
        Dim tmpCode As String
        ' tblCodeRag receives the hyphen-split parts of one customer range entry; only elements 0
        ' and 1 reach the clause.
        Dim tblCodeRag() As String
        ' tblCodeRag2 holds the customer entries in the order they were typed, and that order is
        ' also the order of their terms in the final clause.
        Dim tblCodeRag2() As String
        ' strSyoValue is assigned only in product field mode. The code-list branch and the whole
        ' customer branch never read it.
        Dim strSyoValue As String
        ' strTokuiValue is assigned only in customer field mode, so the product branch and both
        ' code-list branches run without it.
        Dim strTokuiValue As String

        ' Starts empty so that an index without a Case, or an empty code list, gives an empty
        ' result.
        Dim strWhere As String = ""
        ' Every branch below reads its switches and values from this one settings object.
        Dim objSetInfo As Common.SettingsMain = Common.SettingsMain.Setting()

        ' With mstType 0 the clause is built on SHOHIN and SHOBUN1 to SHOBUN5. Any other value,
        ' not only 1, builds on TOKUI and TOKBUN1 to TOKBUN5.
        If mstType = 0 Then
            ' Product filtering applies only while its check setting is on. Otherwise the Else
            ' below returns an empty string at once.
            If objSetInfo.GetSyoMstCheck = True Then
                '商品データの場合
                If objSetInfo.GetSyoLimitType1 = 0 Then

                    ' Single quotes are doubled so that text such as it's becomes it''s and stays
                    ' inside the quoted SQL literal. A Nothing setting stays Nothing. The LIKE
                    ' branches then concatenate it as an empty string and give '%%', while the
                    ' PadRight branches throw NullReferenceException on it.
                    strSyoValue = If(objSetInfo.GetSyoLimitValue Is Nothing, Nothing, objSetInfo.GetSyoLimitValue.Replace("'", "''"))

                    ' GetSyoLimitIndex picks the column. GetSyoLimitType2 = 0 means partial match
                    ' (LIKE with % on both sides) and any other value means exact match.
                    ' GetSyoLimitType3 = 0 keeps matching rows; any other value excludes them with
                    ' NOT LIKE or <>. An index with no Case adds nothing, so the export is not
                    ' narrowed.
                    Select Case objSetInfo.GetSyoLimitIndex
                        '商品コード
                        Case 0
                            ' Only one Case runs and strWhere is still empty here, so each
                            ' assignment leaves exactly one comparison and the connector trimming
                            ' at the end finds nothing to remove. Example: index 0, partial,
                            ' include, value 'AB' gives the final result ' AND (SHOHIN.CODE LIKE
                            ' '%AB%')'.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                ' In every Case the include/exclude test sits inside the
                                ' partial/exact test, so each column has four possible forms:
                                ' LIKE, NOT LIKE, = and <>.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' In a partial match the escaped value goes between %
                                    ' wildcards without padding, so '12' also matches codes such
                                    ' as '312' or '1200'. A % or _ typed into the value keeps its
                                    ' LIKE meaning.
                                    strWhere = strWhere & "SHOHIN.CODE LIKE '%" & strSyoValue & "%'"
                                Else
                                    ' With value 'AB' this leaves out every code that contains AB
                                    ' anywhere. Under standard SQL, a NULL code makes the NOT LIKE
                                    ' test unknown, so such rows are not kept by this term either.
                                    strWhere = strWhere & "SHOHIN.CODE NOT LIKE '%" & strSyoValue & "%'"
                                End If
                            Else
                                ' The exact forms quote the padded escaped value, so the closing
                                ' quote is always the last character of the clause and the
                                ' trailing AND/OR checks at the end cannot match it.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' An exact match pads the value with trailing spaces to 15
                                    ' characters; for example 'A12' becomes 'A12' plus 12 spaces.
                                    ' PadRight never shortens, so a longer value is compared
                                    ' exactly as typed.
                                    strWhere = strWhere & "SHOHIN.CODE ='" & strSyoValue.PadRight(15, " "c) & "'"
                                Else
                                    ' Example: 'A12' excludes only the code stored as 'A12'
                                    ' followed by 12 spaces. A code such as 'A120' differs at its
                                    ' fourth character and stays in the result.
                                    strWhere = strWhere & "SHOHIN.CODE <>'" & strSyoValue.PadRight(15, " "c) & "'"
                                End If
                            End If
                            '商品名１
                        Case 1
                            ' Case 1 works on SHOHIN.NM1. A partial value 'Tea' keeps names such
                            ' as 'Green Tea' and 'Teapot', because the value may sit anywhere
                            ' between the two % signs.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' The partial form gives ' AND (SHOHIN.NM1 LIKE '%Tea%')' as
                                    ' the final result for the value 'Tea'.
                                    strWhere = strWhere & "SHOHIN.NM1 LIKE '%" & strSyoValue & "%'"
                                Else
                                    ' The exclude form drops every product whose first name
                                    ' contains the value. With an empty value the pattern is '%%',
                                    ' which matches any text that is not NULL.
                                    strWhere = strWhere & "SHOHIN.NM1 NOT LIKE '%" & strSyoValue & "%'"
                                End If
                            Else
                                ' Example for exact include on NM1: 'Tea' is followed by 47 spaces
                                ' so that the text inside the quotes is 50 characters long.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' Name 1 is padded to 50 characters for exact comparison.
                                    strWhere = strWhere & "SHOHIN.NM1 ='" & strSyoValue.PadRight(50, " "c) & "'"
                                Else
                                    ' The <> form uses the same 50-character padding, so it
                                    ' removes only the name that matches the padded text exactly.
                                    strWhere = strWhere & "SHOHIN.NM1 <>'" & strSyoValue.PadRight(50, " "c) & "'"
                                End If
                            End If

                            '商品名２
                        Case 2
                            ' Case 2 repeats the Case 1 pattern on SHOHIN.NM2. Only the column
                            ' name and the exact-match width differ.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.NM2 LIKE '%" & strSyoValue & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.NM2 NOT LIKE '%" & strSyoValue & "%'"
                                End If
                            Else
                                ' Example for NM2: 'Red' gets 27 spaces to reach 30 characters,
                                ' and a value of 30 or more characters is inserted without
                                ' padding.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' Names 2 to 5 (cases 2 to 5) are padded to 30 characters for
                                    ' exact comparison.
                                    strWhere = strWhere & "SHOHIN.NM2 ='" & strSyoValue.PadRight(30, " "c) & "'"
                                Else
                                    ' The exclusion keeps every product whose second name differs
                                    ' from the 30-character padded text.
                                    strWhere = strWhere & "SHOHIN.NM2 <>'" & strSyoValue.PadRight(30, " "c) & "'"
                                End If
                            End If

                            '商品名３
                        Case 3
                            ' Case 3 applies the same four forms to SHOHIN.NM3.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.NM3 LIKE '%" & strSyoValue & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.NM3 NOT LIKE '%" & strSyoValue & "%'"
                                End If
                            Else
                                ' NM3 uses the same 30-character width as NM2, so 'Blue' is
                                ' followed by 26 spaces.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.NM3 ='" & strSyoValue.PadRight(30, " "c) & "'"
                                Else
                                    strWhere = strWhere & "SHOHIN.NM3 <>'" & strSyoValue.PadRight(30, " "c) & "'"
                                End If
                            End If
                            '商品名４
                        Case 4
                            ' Case 4 targets SHOHIN.NM4; the partial form inserts the escaped
                            ' value between the % signs without trimming it.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.NM4 LIKE '%" & strSyoValue & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.NM4 NOT LIKE '%" & strSyoValue & "%'"
                                End If
                            Else
                                ' NM4 exact forms pad to 30 characters, the same as NM2 and NM3.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.NM4 ='" & strSyoValue.PadRight(30, " "c) & "'"
                                Else
                                    strWhere = strWhere & "SHOHIN.NM4 <>'" & strSyoValue.PadRight(30, " "c) & "'"
                                End If
                            End If

                            '商品名５
                        Case 5
                            ' Case 5 is the last name column, SHOHIN.NM5, and follows the same
                            ' pattern.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.NM5 LIKE '%" & strSyoValue & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.NM5 NOT LIKE '%" & strSyoValue & "%'"
                                End If
                            Else
                                ' NM5 exact forms pad to 30 characters as well, so names 2 to 5
                                ' share one width.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.NM5 ='" & strSyoValue.PadRight(30, " "c) & "'"
                                Else
                                    strWhere = strWhere & "SHOHIN.NM5 <>'" & strSyoValue.PadRight(30, " "c) & "'"
                                End If
                            End If
                            '商品区分コード
                        Case 6
                            ' A partial value '1' on KCODE keeps any class code that contains the
                            ' digit 1, for example '10' and '21'.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.KCODE LIKE '%" & strSyoValue & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.KCODE NOT LIKE '%" & strSyoValue & "%'"
                                End If
                            Else
                                ' The include and exclude forms for KCODE both pad to 5
                                ' characters, so they test the same text with opposite results.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' The class code is padded to 5 characters; for example a
                                    ' 2-character value gets 3 spaces.
                                    strWhere = strWhere & "SHOHIN.KCODE ='" & strSyoValue.PadRight(5, " "c) & "'"
                                Else
                                    ' A value of 5 or more characters is compared as typed because
                                    ' PadRight adds nothing to it.
                                    strWhere = strWhere & "SHOHIN.KCODE <>'" & strSyoValue.PadRight(5, " "c) & "'"
                                End If
                            End If

                            '摘要コード
                        Case 7
                            ' Case 7 builds the same kind of comparison on SHOHIN.TEK, using the
                            ' escaped value in the partial forms.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.TEK LIKE '%" & strSyoValue & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.TEK NOT LIKE '%" & strSyoValue & "%'"
                                End If
                            Else
                                ' For exact include on TEK, 'Note' is followed by 36 spaces before
                                ' the closing quote.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' Case 7 is padded to 40 characters for exact comparison.
                                    strWhere = strWhere & "SHOHIN.TEK ='" & strSyoValue.PadRight(40, " "c) & "'"
                                Else
                                    ' The <> form on TEK removes only products whose TEK equals
                                    ' the 40-character padded text.
                                    strWhere = strWhere & "SHOHIN.TEK <>'" & strSyoValue.PadRight(40, " "c) & "'"
                                End If
                            End If
                            '商品分類コードⅠ
                        Case 8
                            ' The condition names SHOBUN1, so the query that the clause is
                            ' appended to must make that name resolvable; the same holds for
                            ' SHOBUN2 to SHOBUN5 and for TOKBUN1 to TOKBUN5 below.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' Cases 8 to 17 pass the raw setting through
                                    ' CommonUtil.NumConv and do not use the quote-escaped
                                    ' strSyoValue. In the LIKE form the result is still quoted as
                                    ' a pattern. In the exact form it is inserted without quotes.
                                    strWhere = strWhere & "SHOBUN1.CODE LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                Else
                                    ' The final result in this branch is ' AND (SHOBUN1.CODE NOT
                                    ' LIKE '%' followed by the NumConv text, then '%')'.
                                    strWhere = strWhere & "SHOBUN1.CODE NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                End If
                            Else
                                ' CommonUtil.NumConv is called once per invocation, only in the
                                ' branch that runs, and always on the raw setting, not on
                                ' strSyoValue.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' The value has no quotes and no padding here: the text
                                    ' returned by NumConv is the whole right-hand operand of the
                                    ' comparison.
                                    strWhere = strWhere & "SHOBUN1.CODE =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                Else
                                    ' With exclusion the result has the form ' AND (SHOBUN1.CODE
                                    ' <>' + NumConv text + ')', with no space between <> and the
                                    ' value.
                                    strWhere = strWhere & "SHOBUN1.CODE <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                End If
                            End If
                            '商品分類コードⅡ
                        Case 9
                            ' Case 9 is the Case 8 pattern on SHOBUN2.CODE.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOBUN2.CODE LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "SHOBUN2.CODE NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                End If
                            Else
                                ' As in Case 8, the exact comparison ends with the NumConv text
                                ' itself rather than a quote.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOBUN2.CODE =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                Else
                                    strWhere = strWhere & "SHOBUN2.CODE <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                End If
                            End If

                            '商品分類コードⅢ
                        Case 10
                            ' Case 10 repeats the pattern on SHOBUN3.CODE.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOBUN3.CODE LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "SHOBUN3.CODE NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                End If
                            Else
                                ' Exact include on SHOBUN3 adds no quotes around the NumConv text.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOBUN3.CODE =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                Else
                                    strWhere = strWhere & "SHOBUN3.CODE <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                End If
                            End If

                            '商品分類コードⅣ
                        Case 11
                            ' Case 11 repeats the pattern on SHOBUN4.CODE.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOBUN4.CODE LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "SHOBUN4.CODE NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                End If
                            Else
                                ' Exact include on SHOBUN4 inserts the NumConv text unquoted, like
                                ' the other classification cases.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOBUN4.CODE =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                Else
                                    strWhere = strWhere & "SHOBUN4.CODE <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                End If
                            End If

                            '商品分類コードⅤ
                        Case 12
                            ' Case 12, on SHOBUN5.CODE, is the last classification column for
                            ' products.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOBUN5.CODE LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "SHOBUN5.CODE NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                End If
                            Else
                                ' Exact include on SHOBUN5 follows the same unquoted form.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOBUN5.CODE =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                Else
                                    strWhere = strWhere & "SHOBUN5.CODE <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                End If
                            End If

                            '容量1
                        Case 13
                            ' Case 13 targets SHOHIN.DUMKG. The partial forms quote the NumConv
                            ' text between % signs, so the column is matched as a text pattern.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' Cases 13 to 17 follow the same NumConv rules as the
                                    ' classification codes: quoted in LIKE and unquoted for exact
                                    ' match.
                                    strWhere = strWhere & "SHOHIN.DUMKG LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMKG NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                End If
                            Else
                                ' The exact form on DUMKG gives ' AND (SHOHIN.DUMKG =' + NumConv
                                ' text + ')' as the final result.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMKG =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMKG <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                End If
                            End If
                            '容量2
                        Case 14
                            ' Case 14 applies the same NumConv rules to SHOHIN.DUMKG2.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMKG2 LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMKG2 NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                End If
                            Else
                                ' Exact include on DUMKG2 inserts the NumConv text unquoted.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMKG2 =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMKG2 <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                End If
                            End If

                        ' Case 15 has no label comment; its code applies the same NumConv rules to
                        ' SHOHIN.DUMKG3.
                        Case 15
                            ' The partial test here reads GetSyoLimitType2 just like every other
                            ' Case.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMKG3 LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMKG3 NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                End If
                            Else
                                ' Exact include on DUMKG3 inserts the NumConv text unquoted, as in
                                ' Cases 13 and 14.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMKG3 =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMKG3 <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                End If
                            End If
                            '容量4
                        Case 16
                            ' Case 16 applies the same rules to SHOHIN.DUMKG4.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMKG4 LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMKG4 NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                End If
                            Else
                                ' Exact include on DUMKG4 ends the clause with the NumConv text.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMKG4 =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMKG4 <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                End If
                            End If

                            '容量5
                        Case 17
                            ' Case 17, on SHOHIN.DUMKG5, is the last case that uses NumConv on a
                            ' plain column.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMKG5 LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMKG5 NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%'"
                                End If
                            Else
                                ' Exact include on DUMKG5 ends the clause with the NumConv text,
                                ' the same as Cases 13 to 16.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMKG5 =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMKG5 <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue)
                                End If
                            End If

                            '予備項目１
                        Case 18
                            ' Case 18 returns to the escaped text value. DUMBUF is compared as
                            ' quoted text, not through NumConv.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' Cases 18 to 22 put the % wildcards around the unpadded
                                    ' value.
                                    strWhere = strWhere & "SHOHIN.DUMBUF LIKE '%" & strSyoValue & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMBUF NOT LIKE '%" & strSyoValue & "%'"
                                End If
                            Else
                                ' Example for DUMBUF: 'X9' is followed by 18 spaces to reach 20
                                ' characters.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' Exact match pads the value to 20 characters.
                                    strWhere = strWhere & "SHOHIN.DUMBUF ='" & strSyoValue.PadRight(20, " "c) & "'"
                                Else
                                    ' The exclusion keeps every row whose DUMBUF differs from the
                                    ' 20-character padded text.
                                    strWhere = strWhere & "SHOHIN.DUMBUF <>'" & strSyoValue.PadRight(20, " "c) & "'"
                                End If
                            End If

                            '予備項目２
                        Case 19
                            ' Case 19 is the Case 18 pattern on SHOHIN.DUMBUF2.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMBUF2 LIKE '%" & strSyoValue & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMBUF2 NOT LIKE '%" & strSyoValue & "%'"
                                End If
                            Else
                                ' DUMBUF2 pads to 20 characters, the same as DUMBUF.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMBUF2 ='" & strSyoValue.PadRight(20, " "c) & "'"
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMBUF2 <>'" & strSyoValue.PadRight(20, " "c) & "'"
                                End If
                            End If

                            '予備項目３
                        Case 20
                            ' Case 20 repeats the pattern on SHOHIN.DUMBUF3.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMBUF3 LIKE '%" & strSyoValue & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMBUF3 NOT LIKE '%" & strSyoValue & "%'"
                                End If
                            Else
                                ' DUMBUF3 exact forms pad to 20 characters.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMBUF3 ='" & strSyoValue.PadRight(20, " "c) & "'"
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMBUF3 <>'" & strSyoValue.PadRight(20, " "c) & "'"
                                End If
                            End If

                            '予備項目４
                        Case 21
                            ' Case 21 repeats the pattern on SHOHIN.DUMBUF4.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMBUF4 LIKE '%" & strSyoValue & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMBUF4 NOT LIKE '%" & strSyoValue & "%'"
                                End If
                            Else
                                ' DUMBUF4 exact forms pad to 20 characters.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMBUF4 ='" & strSyoValue.PadRight(20, " "c) & "'"
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMBUF4 <>'" & strSyoValue.PadRight(20, " "c) & "'"
                                End If
                            End If

                            '予備項目５
                        Case 22
                            ' Case 22 repeats the pattern on SHOHIN.DUMBUF5, the last of the text
                            ' spare fields.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMBUF5 LIKE '%" & strSyoValue & "%'"
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMBUF5 NOT LIKE '%" & strSyoValue & "%'"
                                End If
                            Else
                                ' DUMBUF5 exact forms pad to 20 characters, so all five spare text
                                ' fields share one width.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "SHOHIN.DUMBUF5 ='" & strSyoValue.PadRight(20, " "c) & "'"
                                Else
                                    strWhere = strWhere & "SHOHIN.DUMBUF5 <>'" & strSyoValue.PadRight(20, " "c) & "'"
                                End If
                            End If
                            '原単価0
                        Case 23
                            ' Case 23 works on SHOHIN.BARATANK. The column is divided before
                            ' comparing, so the setting is written in the same unit as the scaled
                            ' value.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' Cases 23 to 29 compare the stored price divided by 10000. A
                                    ' stored 1250000 is therefore matched by a setting of 125.
                                    ' Each comparison is wrapped in its own parentheses.
                                    strWhere = strWhere & "((SHOHIN.BARATANK)/10000 LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%')"
                                Else
                                    ' Once wrapped at the end, this term opens with three
                                    ' parentheses: ' AND (((SHOHIN.BARATANK)/10000 NOT LIKE ' and
                                    ' so on.
                                    strWhere = strWhere & "((SHOHIN.BARATANK)/10000 NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%')"
                                End If
                            Else
                                ' The closing parenthesis here pairs with the one that opens the
                                ' term, so the wrapped result ends in '))'.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' Exact match on the scaled price; the NumConv text follows =
                                    ' unquoted, inside the same parentheses.
                                    strWhere = strWhere & "((SHOHIN.BARATANK)/10000 =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & ")"
                                Else
                                    ' The <> form keeps every product whose scaled price differs
                                    ' from the NumConv text.
                                    strWhere = strWhere & "((SHOHIN.BARATANK)/10000 <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & ")"
                                End If
                            End If

                            '原単価1
                        Case 24
                            ' Case 24 applies the same scaling to SHOHIN.GENBARATANK.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "((SHOHIN.GENBARATANK)/10000 LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%')"
                                Else
                                    strWhere = strWhere & "((SHOHIN.GENBARATANK)/10000 NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%')"
                                End If
                            Else
                                ' Example of the final form: ' AND (((SHOHIN.GENBARATANK)/10000 ='
                                ' + NumConv text + '))'.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "((SHOHIN.GENBARATANK)/10000 =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & ")"
                                Else
                                    strWhere = strWhere & "((SHOHIN.GENBARATANK)/10000 <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & ")"
                                End If
                            End If
                            '売単価1
                        Case 25
                            ' Case 25 scales SHOHIN.BAIKA1BARATANK by the same 10000.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "((SHOHIN.BAIKA1BARATANK)/10000 LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%')"
                                Else
                                    strWhere = strWhere & "((SHOHIN.BAIKA1BARATANK)/10000 NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%')"
                                End If
                            Else
                                ' Exact include on BAIKA1BARATANK has the same parenthesised form
                                ' as Cases 23 and 24.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "((SHOHIN.BAIKA1BARATANK)/10000 =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & ")"
                                Else
                                    strWhere = strWhere & "((SHOHIN.BAIKA1BARATANK)/10000 <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & ")"
                                End If
                            End If
                            '売単価2
                        Case 26
                            ' Case 26 applies the scaling to SHOHIN.BAIKA2BARATANK.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "((SHOHIN.BAIKA2BARATANK)/10000 LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%')"
                                Else
                                    strWhere = strWhere & "((SHOHIN.BAIKA2BARATANK)/10000 NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%')"
                                End If
                            Else
                                ' Exact include on BAIKA2BARATANK uses the same unquoted NumConv
                                ' text.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "((SHOHIN.BAIKA2BARATANK)/10000 =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & ")"
                                Else
                                    strWhere = strWhere & "((SHOHIN.BAIKA2BARATANK)/10000 <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & ")"
                                End If
                            End If
                            '売単価3
                        Case 27
                            ' Case 27 applies the scaling to SHOHIN.BAIKA3BARATANK.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "((SHOHIN.BAIKA3BARATANK)/10000 LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%')"
                                Else
                                    strWhere = strWhere & "((SHOHIN.BAIKA3BARATANK)/10000 NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%')"
                                End If
                            Else
                                ' Exact include on BAIKA3BARATANK uses the same parenthesised
                                ' form.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "((SHOHIN.BAIKA3BARATANK)/10000 =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & ")"
                                Else
                                    strWhere = strWhere & "((SHOHIN.BAIKA3BARATANK)/10000 <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & ")"
                                End If
                            End If

                            '売単価4
                        Case 28
                            ' Case 28 applies the scaling to SHOHIN.BAIKA4BARATANK.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "((SHOHIN.BAIKA4BARATANK)/10000 LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%')"
                                Else
                                    strWhere = strWhere & "((SHOHIN.BAIKA4BARATANK)/10000 NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%')"
                                End If
                            Else
                                ' Exact include on BAIKA4BARATANK uses the same parenthesised
                                ' form.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "((SHOHIN.BAIKA4BARATANK)/10000 =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & ")"
                                Else
                                    strWhere = strWhere & "((SHOHIN.BAIKA4BARATANK)/10000 <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & ")"
                                End If
                            End If
                            '売単価5
                        Case 29
                            ' Case 29, on SHOHIN.BAIKA5BARATANK, is the last scaled price column.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "((SHOHIN.BAIKA5BARATANK)/10000 LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%')"
                                Else
                                    strWhere = strWhere & "((SHOHIN.BAIKA5BARATANK)/10000 NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & "%')"
                                End If
                            Else

                                ' Exact include on BAIKA5BARATANK follows the same form as the
                                ' other price cases.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    strWhere = strWhere & "((SHOHIN.BAIKA5BARATANK)/10000 =" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & ")"
                                Else
                                    strWhere = strWhere & "((SHOHIN.BAIKA5BARATANK)/10000 <>" & CommonUtil.NumConv(objSetInfo.GetSyoLimitValue) & ")"
                                End If
                            End If

                            '税区分コード
                        Case 30
                            ' Case 30 is the only Case whose exact forms parse the value as a
                            ' number inside this method instead of calling NumConv.
                            If objSetInfo.GetSyoLimitType2 = 0 Then
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' Partial match on ZKF uses the escaped text, so non-numeric
                                    ' input is accepted here, unlike the exact branch.
                                    strWhere = strWhere & "SHOHIN.ZKF LIKE '%" & strSyoValue & "%'"
                                Else
                                    ' A partial exclude value '1' drops every product whose ZKF
                                    ' text contains the digit 1.
                                    strWhere = strWhere & "SHOHIN.ZKF NOT LIKE '%" & strSyoValue & "%'"
                                End If
                            Else
                                ' The exact forms write the column as ZKF without the SHOHIN.
                                ' prefix that the partial forms use. Example: a setting of '08'
                                ' parses to 8 and gives ' AND (ZKF =8)'.
                                If objSetInfo.GetSyoLimitType3 = 0 Then
                                    ' Int16.Parse throws on Nothing, on text that is not a whole
                                    ' number, and on values outside -32768 to 32767. The exact
                                    ' branch therefore needs such a number in the setting. CInt
                                    ' only widens the parsed value before it is concatenated
                                    ' unquoted.
                                    strWhere = strWhere & "ZKF =" & CInt(Int16.Parse(objSetInfo.GetSyoLimitValue))
                                Else
                                    ' Int16.Parse accepts a leading sign and surrounding white
                                    ' space, so '-1' gives 'ZKF <>-1' and ' 8 ' gives 'ZKF <>8'.
                                    ' The method has no Try, so a parse failure reaches the caller
                                    ' and no clause is returned.
                                    strWhere = strWhere & "ZKF <>" & CInt(Int16.Parse(objSetInfo.GetSyoLimitValue))
                                End If
                            End If
                    End Select
                Else
                    ' Code-list mode, used when GetSyoLimitType1 is not 0. The setting is
                    ' comma-separated: '123' selects one code, '100-200' a numeric range, and
                    ' '-123' excludes a code. An empty or Nothing list adds no condition.
                    If Not String.IsNullOrEmpty(objSetInfo.GetSyoCodeValue) Then
                        '商品コード範囲指定
                        tblDiv = objSetInfo.GetSyoCodeValue.Split(","c)
                        ' Clears anything built earlier, so the code list alone forms the clause.
                        strWhere = ""
                        ' Each entry appends its own term with its own connector, and nothing else
                        ' separates terms. Example with a digit count of 4, assuming the
                        ' conversion leaves the entries unchanged: '5,10-20' gives the term for
                        ' code '0005' plus 11 spaces, ' OR ', then the BETWEEN 10 and 20 term,
                        ' then ' OR '.
                        For Each strCode In tblDiv
                            ' The hyphen tests below rely on the converted entry still containing
                            ' its '-' characters. An entry that converts to an empty string is
                            ' skipped and adds no term.
                            strCode = CommonUtil.NumericOnlyConvert(strCode)
                            ' If every entry converts to empty, strWhere stays '' after the loop
                            ' and the method returns '', just as with an empty list.
                            If Not String.IsNullOrEmpty(strCode) Then
                                ' A leading hyphen marks an exclusion. Remove(0, 1) strips only
                                ' that one hyphen, so '-100-200' excludes the literal code text
                                ' '100-200' and not a range. Exclusion terms end in ' AND '.
                                ' Single codes and ranges end in OR.
                                If strCode.StartsWith("-") Then
                                    ' An entry that is only '-' becomes empty here, and PadLeft
                                    ' then fills it entirely with zeros. With a digit count of 6
                                    ' it excludes '000000' plus 9 spaces.
                                    strCode = strCode.Remove(0, 1)
                                    ' The code is zero-filled on the left to HbInfo.HbSyohinDigit
                                    ' characters and then space-filled on the right to 15. Example
                                    ' with a digit count of 6: '123' becomes '000123' followed by
                                    ' 9 spaces. Neither call shortens an entry that is already
                                    ' longer.
                                    strWhere = strWhere & "SHOHIN.CODE <>'" & strCode.PadLeft(HbInfo.HbSyohinDigit, "0"c).PadRight(15, " "c) & "' AND "
                                Else
                                    ' A hyphen at position 0 was handled by the exclusion branch,
                                    ' so any hyphen found here comes after at least one character.
                                    ' An entry '100-' splits into '100' and '', giving Between
                                    ' '100' AND ''.
                                    If strCode.IndexOf("-"c) >= 0 Then
                                        ' Only the first two parts of the split are used, so
                                        ' '100-200-300' selects 100 to 200 and the third part is
                                        ' ignored. The bounds are neither zero-filled nor padded
                                        ' because the column is cast to numeric before BETWEEN.
                                        ' The range therefore compares code values and not the
                                        ' space-filled text.
                                        tblStrCode = strCode.Split("-"c)
                                        ' Example: '10-20' gives '(CAST(SHOHIN.CODE AS numeric)
                                        ' Between '10' AND '20') OR '. In SQL, AND binds more
                                        ' tightly than OR, so a list such as '1,-5,2' is grouped
                                        ' as code 1 OR (not 5 AND code 2).
                                        strWhere = strWhere & "(CAST(SHOHIN.CODE AS numeric) Between '" & tblStrCode(0) &
                                                  "' AND '" & tblStrCode(1) & "') OR "
                                    Else
                                        ' A single code gets the same zero-fill and 15-character
                                        ' padding as an exclusion and ends in OR.
                                        strWhere = strWhere & "SHOHIN.CODE ='" & strCode.PadLeft(HbInfo.HbSyohinDigit, "0"c).PadRight(15, " "c) & "' OR "
                                    End If
                                End If

                            End If
                        Next
                    End If
                End If
            Else
                ' The product filter is switched off, so no condition is returned and none of the
                ' trimming below runs.
                Return ""
            End If
        Else
            ' The customer filter applies only while its check setting is on; otherwise an empty
            ' string is returned.
            If objSetInfo.GetTokuiMstCheck Then
                '得意先データの場合
                If objSetInfo.GetTokuiLimitType1 = 0 Then

                    ' Same quote doubling and Nothing handling as strSyoValue in the product
                    ' branch.
                    strTokuiValue = If(objSetInfo.GetTokuiLimitValue Is Nothing, Nothing, objSetInfo.GetTokuiLimitValue.Replace("'", "''"))

                    ' Customer fields use the same switches: GetTokuiLimitType2 = 0 for partial
                    ' and GetTokuiLimitType3 = 0 for include. Only indexes 0 to 22 exist; any
                    ' other index adds no condition.
                    Select Case objSetInfo.GetTokuiLimitIndex
                        '得意先コード
                        Case 0
                            ' The customer Select mirrors the product one; here strWhere is empty
                            ' too, so exactly one comparison is built.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                ' Example for partial include: value 'AB' gives the final result '
                                ' AND (TOKUI.CODE LIKE '%AB%')'.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.CODE LIKE '%" & strTokuiValue & "%'"
                                Else
                                    ' The exclude form drops every customer whose code contains
                                    ' the value anywhere.
                                    strWhere = strWhere & "TOKUI.CODE NOT LIKE '%" & strTokuiValue & "%'"
                                End If
                            Else
                                ' Example for exact include: 'C7' is followed by 13 spaces before
                                ' the closing quote.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    ' The customer code is padded to 15 characters, the same width
                                    ' as the product code.
                                    strWhere = strWhere & "TOKUI.CODE ='" & strTokuiValue.PadRight(15, " "c) & "'"
                                Else
                                    ' The <> form removes only the customer whose code equals the
                                    ' 15-character padded text.
                                    strWhere = strWhere & "TOKUI.CODE <>'" & strTokuiValue.PadRight(15, " "c) & "'"
                                End If
                            End If
                            '得意先名称１
                        Case 1
                            ' Case 1 works on TOKUI.NM1. A partial value 'Sun' keeps names such as
                            ' 'Sunrise' and 'Bright Sun'.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.NM1 LIKE '%" & strTokuiValue & "%'"
                                Else
                                    ' The exclude form drops every customer whose first name
                                    ' contains the value.
                                    strWhere = strWhere & "TOKUI.NM1 NOT LIKE '%" & strTokuiValue & "%'"
                                End If
                            Else
                                ' Example for NM1: 'Sun' is followed by 47 spaces so the quoted
                                ' text is 50 characters.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    ' Name 1 is padded to 50 characters; name 2 in the next case
                                    ' is padded to 30.
                                    strWhere = strWhere & "TOKUI.NM1 ='" & strTokuiValue.PadRight(50, " "c) & "'"
                                Else
                                    strWhere = strWhere & "TOKUI.NM1 <>'" & strTokuiValue.PadRight(50, " "c) & "'"
                                End If
                            End If

                            '得意先名称２
                        Case 2
                            ' Case 2 applies the same four forms to TOKUI.NM2.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.NM2 LIKE '%" & strTokuiValue & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.NM2 NOT LIKE '%" & strTokuiValue & "%'"
                                End If
                            Else
                                ' Example for NM2: 'Sun' is followed by 27 spaces to reach 30
                                ' characters.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.NM2 ='" & strTokuiValue.PadRight(30, " "c) & "'"
                                Else
                                    strWhere = strWhere & "TOKUI.NM2 <>'" & strTokuiValue.PadRight(30, " "c) & "'"
                                End If
                            End If
                            '得意先区分コード
                        Case 3
                            ' Case 3 compares the customer class code. A partial value '2' keeps
                            ' codes such as '20' and '12'.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.KCODE LIKE '%" & strTokuiValue & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.KCODE NOT LIKE '%" & strTokuiValue & "%'"
                                End If
                            Else
                                ' A class code of 5 or more characters is compared as typed
                                ' because PadRight adds nothing.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    ' The class code is padded to 5 characters for exact
                                    ' comparison.
                                    strWhere = strWhere & "TOKUI.KCODE ='" & strTokuiValue.PadRight(5, " "c) & "'"
                                Else
                                    strWhere = strWhere & "TOKUI.KCODE <>'" & strTokuiValue.PadRight(5, " "c) & "'"
                                End If
                            End If

                            '得意先住所１
                        Case 4
                            ' Case 4 targets TOKUI.ADD1 with the escaped text value.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.ADD1 LIKE '%" & strTokuiValue & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.ADD1 NOT LIKE '%" & strTokuiValue & "%'"
                                End If
                            Else
                                ' Example for ADD1: 'North' is followed by 35 spaces to reach 40
                                ' characters.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.ADD1 ='" & strTokuiValue.PadRight(40, " "c) & "'"
                                Else
                                    strWhere = strWhere & "TOKUI.ADD1 <>'" & strTokuiValue.PadRight(40, " "c) & "'"
                                End If
                            End If

                            '得意先住所２
                        Case 5
                            ' Case 5 targets TOKUI.ADD2; only the column name differs from Case 4.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.ADD2 LIKE '%" & strTokuiValue & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.ADD2 NOT LIKE '%" & strTokuiValue & "%'"
                                End If
                            Else
                                ' ADD2 uses the same 40-character width as ADD1.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.ADD2 ='" & strTokuiValue.PadRight(40, " "c) & "'"
                                Else
                                    strWhere = strWhere & "TOKUI.ADD2 <>'" & strTokuiValue.PadRight(40, " "c) & "'"
                                End If
                            End If
                            '電話番号１
                        Case 6
                            ' Case 6 compares TOKUI.TEL. A partial value '0312' keeps every number
                            ' that contains those four digits in a row.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.TEL LIKE '%" & strTokuiValue & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.TEL NOT LIKE '%" & strTokuiValue & "%'"
                                End If
                            Else
                                ' Example for TEL: '0312' is followed by 14 spaces to reach 18
                                ' characters.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    ' TEL is padded to 18 characters. Cases 6 and 7 both build
                                    ' this same TOKUI.TEL condition.
                                    strWhere = strWhere & "TOKUI.TEL ='" & strTokuiValue.PadRight(18, " "c) & "'"
                                Else
                                    strWhere = strWhere & "TOKUI.TEL <>'" & strTokuiValue.PadRight(18, " "c) & "'"
                                End If
                            End If
                            '電話番号１
                        Case 7
                            ' Case 7 compares TOKUI.TEL in the same way as Case 6.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.TEL LIKE '%" & strTokuiValue & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.TEL NOT LIKE '%" & strTokuiValue & "%'"
                                End If
                            Else
                                ' The exact forms in Case 7 also pad to 18 characters.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.TEL ='" & strTokuiValue.PadRight(18, " "c) & "'"
                                Else
                                    strWhere = strWhere & "TOKUI.TEL <>'" & strTokuiValue.PadRight(18, " "c) & "'"
                                End If
                            End If

                            '得意先分類コードⅠ
                        Case 8
                            ' Case 8 compares TOKBUN1.CODE, so the query that the clause is
                            ' appended to must resolve that name.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    ' Cases 8 to 17 pass the raw setting through NumConv, as in
                                    ' the product branch: quoted as a LIKE pattern and unquoted
                                    ' for exact match.
                                    strWhere = strWhere & "TOKBUN1.CODE LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "TOKBUN1.CODE NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                End If
                            Else
                                ' The exact form gives ' AND (TOKBUN1.CODE =' + NumConv text + ')'
                                ' as the final result.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKBUN1.CODE =" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                Else
                                    strWhere = strWhere & "TOKBUN1.CODE <>" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                End If
                            End If
                            '得意先分類コードⅡ
                        Case 9
                            ' Case 9 repeats the pattern on TOKBUN2.CODE.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKBUN2.CODE LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "TOKBUN2.CODE NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                End If
                            Else
                                ' Exact include on TOKBUN2 inserts the NumConv text unquoted.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKBUN2.CODE =" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                Else
                                    strWhere = strWhere & "TOKBUN2.CODE <>" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                End If
                            End If
                            '得意先分類コードⅢ
                        Case 10
                            ' Case 10 repeats the pattern on TOKBUN3.CODE.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKBUN3.CODE LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "TOKBUN3.CODE NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                End If
                            Else
                                ' Exact include on TOKBUN3 inserts the NumConv text unquoted.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKBUN3.CODE =" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                Else
                                    strWhere = strWhere & "TOKBUN3.CODE <>" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                End If
                            End If
                            '得意先分類コードⅣ
                        Case 11
                            ' Case 11 repeats the pattern on TOKBUN4.CODE.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKBUN4.CODE LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "TOKBUN4.CODE NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                End If
                            Else
                                ' Exact include on TOKBUN4 inserts the NumConv text unquoted.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKBUN4.CODE =" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                Else
                                    strWhere = strWhere & "TOKBUN4.CODE <>" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                End If
                            End If
                            '得意先分類コードⅤ
                        Case 12
                            ' Case 12, on TOKBUN5.CODE, is the last customer classification
                            ' column.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKBUN5.CODE LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "TOKBUN5.CODE NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                End If
                            Else
                                ' Exact include on TOKBUN5 inserts the NumConv text unquoted.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKBUN5.CODE =" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                Else
                                    strWhere = strWhere & "TOKBUN5.CODE <>" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                End If
                            End If
                        ' Cases 13 to 17 apply NumConv to TOKUI.DUMKG to DUMKG5, quoted in the
                        ' LIKE forms and unquoted in the exact forms.
                        Case 13
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMKG LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.DUMKG NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"

                                End If
                            Else
                                ' The exact form gives ' AND (TOKUI.DUMKG =' + NumConv text + ')'
                                ' as the final result.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMKG =" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                Else
                                    strWhere = strWhere & "TOKUI.DUMKG <>" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                End If
                            End If
                        ' Case 14 applies the same NumConv rules to TOKUI.DUMKG2.
                        Case 14
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMKG2 LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.DUMKG2 NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                End If
                            Else
                                ' Exact include on DUMKG2 inserts the NumConv text unquoted.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMKG2 =" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                Else
                                    strWhere = strWhere & "TOKUI.DUMKG2 <>" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                End If
                            End If
                        ' Case 15 applies the same NumConv rules to TOKUI.DUMKG3.
                        Case 15
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMKG3 LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.DUMKG3 NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                End If
                            Else
                                ' Exact include on DUMKG3 inserts the NumConv text unquoted.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMKG3 =" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                Else
                                    strWhere = strWhere & "TOKUI.DUMKG3 <>" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)

                                End If
                            End If
                            '予備項目４
                        Case 16
                            ' Case 16 compares TOKUI.DUMKG4 through NumConv, even though its label
                            ' comment names a spare item.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMKG4 LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.DUMKG4 NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                End If
                            Else
                                ' Exact include on DUMKG4 inserts the NumConv text unquoted.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMKG4 =" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                Else
                                    strWhere = strWhere & "TOKUI.DUMKG4 <>" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                End If
                            End If
                            '予備項目５
                        Case 17
                            ' Case 17 compares TOKUI.DUMKG5 through NumConv.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMKG5 LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.DUMKG5 NOT LIKE '%" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue) & "%'"
                                End If
                            Else
                                ' Exact include on DUMKG5 inserts the NumConv text unquoted.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMKG5 =" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                Else
                                    strWhere = strWhere & "TOKUI.DUMKG5 <>" & CommonUtil.NumConv(objSetInfo.GetTokuiLimitValue)
                                End If
                            End If
                            '予備項目１
                        Case 18
                            ' Case 18 returns to the escaped text value for TOKUI.DUMBUF.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    ' Cases 18 to 22 put the % wildcards around the unpadded
                                    ' value, as in the product branch.
                                    strWhere = strWhere & "TOKUI.DUMBUF LIKE '%" & strTokuiValue & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.DUMBUF NOT LIKE '%" & strTokuiValue & "%'"
                                End If
                            Else
                                ' Example for DUMBUF: 'Z1' is followed by 18 spaces to reach 20
                                ' characters.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMBUF ='" & strTokuiValue.PadRight(20, " "c) & "'"
                                Else
                                    strWhere = strWhere & "TOKUI.DUMBUF <>'" & strTokuiValue.PadRight(20, " "c) & "'"
                                End If
                            End If
                            '予備項目２
                        Case 19
                            ' Case 19 repeats the pattern on TOKUI.DUMBUF2.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMBUF2 LIKE '%" & strTokuiValue & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.DUMBUF2 NOT LIKE '%" & strTokuiValue & "%'"
                                End If
                            Else
                                ' DUMBUF2 exact forms pad to 20 characters.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMBUF2 ='" & strTokuiValue.PadRight(20, " "c) & "'"
                                Else
                                    strWhere = strWhere & "TOKUI.DUMBUF2 <>'" & strTokuiValue.PadRight(20, " "c) & "'"
                                End If
                            End If
                            '予備項目３
                        Case 20
                            ' Case 20 repeats the pattern on TOKUI.DUMBUF3.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMBUF3 LIKE '%" & strTokuiValue & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.DUMBUF3 NOT LIKE '%" & strTokuiValue & "%'"
                                End If
                            Else
                                ' DUMBUF3 exact forms pad to 20 characters.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMBUF3 ='" & strTokuiValue.PadRight(20, " "c) & "'"
                                Else
                                    strWhere = strWhere & "TOKUI.DUMBUF3 <>'" & strTokuiValue.PadRight(20, " "c) & "'"
                                End If
                            End If
                            '予備項目４
                        Case 21
                            ' Case 21 repeats the pattern on TOKUI.DUMBUF4.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMBUF4 LIKE '%" & strTokuiValue & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.DUMBUF4 NOT LIKE '%" & strTokuiValue & "%'"
                                End If
                            Else
                                ' DUMBUF4 exact forms pad to 20 characters.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMBUF4 ='" & strTokuiValue.PadRight(20, " "c) & "'"
                                Else
                                    strWhere = strWhere & "TOKUI.DUMBUF4 <>'" & strTokuiValue.PadRight(20, " "c) & "'"
                                End If
                            End If
                            '予備項目５
                        Case 22
                            ' Case 22, on TOKUI.DUMBUF5, is the last customer index that builds a
                            ' condition.
                            If objSetInfo.GetTokuiLimitType2 = 0 Then
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMBUF5 LIKE '%" & strTokuiValue & "%'"
                                Else
                                    strWhere = strWhere & "TOKUI.DUMBUF5 NOT LIKE '%" & strTokuiValue & "%'"
                                End If
                            Else
                                ' DUMBUF5 exact forms pad to 20 characters, the same width as the
                                ' other customer spare text fields.
                                If objSetInfo.GetTokuiLimitType3 = 0 Then
                                    strWhere = strWhere & "TOKUI.DUMBUF5 ='" & strTokuiValue.PadRight(20, " "c) & "'"
                                Else
                                    strWhere = strWhere & "TOKUI.DUMBUF5 <>'" & strTokuiValue.PadRight(20, " "c) & "'"
                                End If
                            End If
                    End Select
                Else
                    ' The customer code list uses the same syntax as the product list. Single
                    ' codes and exclusions are zero-filled to HbInfo.HbTokuiDigit.
                    If Not String.IsNullOrEmpty(objSetInfo.GetTokuiCodeValue) Then
                        '得意先コード範囲指定
                        tblCodeRag2 = objSetInfo.GetTokuiCodeValue.Split(","c)
                        ' Clears anything built earlier, so the customer list alone forms the
                        ' clause.
                        strWhere = ""
                        ' Example with a digit count of 5, assuming the conversion leaves the
                        ' entries unchanged: '42,-7' gives the term for '00042' plus 10 spaces, '
                        ' OR ', then the <> term for '00007' plus 10 spaces, then ' AND '.
                        For Each tmpCode In tblCodeRag2
                            ' The hyphen tests rely on '-' surviving NumericOnlyConvert; an entry
                            ' that converts to empty adds no term.
                            tmpCode = CommonUtil.NumericOnlyConvert(tmpCode)
                            ' If no customer entry survives the conversion, strWhere stays '' and
                            ' the method returns '' after the trimming steps.
                            If Not String.IsNullOrEmpty(tmpCode) Then
                                ' An entry that is only '-' becomes empty after the hyphen is
                                ' stripped, and PadLeft fills it with zeros, so it excludes an
                                ' all-zero code of HbTokuiDigit characters.
                                If tmpCode.StartsWith("-") Then
                                    ' Only the one leading hyphen is stripped; the rest of the
                                    ' entry is used as a single excluded code.
                                    tmpCode = tmpCode.Remove(0, 1)
                                    ' Zero-filled to HbTokuiDigit and then space-filled to 15; the
                                    ' exclusion term ends in ' AND '.
                                    strWhere = strWhere & "TOKUI.CODE <>'" & tmpCode.PadLeft(HbInfo.HbTokuiDigit, "0"c).PadRight(15, " "c) & "' AND "
                                Else
                                    ' Any hyphen found here comes after the first character. An
                                    ' entry such as '5-' splits into '5' and '' and gives Between
                                    ' '5' AND ''.
                                    If tmpCode.IndexOf("-"c) >= 0 Then
                                        ' Only the first two parts of the split are used as
                                        ' bounds; any further part is ignored.
                                        tblCodeRag = tmpCode.Split("-"c)
                                        ' The bounds go in unpadded because the column is cast to
                                        ' NUMERIC, as in the product list.
                                        strWhere = strWhere & "(CAST(TOKUI.CODE AS NUMERIC) Between '" & tblCodeRag(0) &
                                                    "' AND '" & tblCodeRag(1) & "') OR "
                                    Else
                                        ' A single customer code ends in OR, so it is joined with
                                        ' the other inclusions.
                                        strWhere = strWhere & "TOKUI.CODE ='" & tmpCode.PadLeft(HbInfo.HbTokuiDigit, "0"c).PadRight(15, " "c) & "' OR "
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            Else
                ' The customer filter is switched off, so the method returns at once without
                ' trimming.
                Return ""
            End If
        End If
        ' RTrim drops the trailing space of ' AND ' or ' OR ' so the EndsWith checks below see the
        ' bare connector. Only the end of the string is touched. Connectors between terms stay as
        ' built, and field-mode clauses end in a quote, a parenthesis or the NumConv text.
        strWhere = RTrim(strWhere)
        ' An AND tail is left only when the last code-list entry was an exclusion. Example: the
        ' list '-5' yields the exclusion term followed by ' AND '. After RTrim that tail is 'AND',
        ' and removing 3 characters leaves the comparison with one trailing space.
        If strWhere.EndsWith("AND") Then
            ' The removal keeps the space that stood before AND, so the text now ends in a space
            ' and the OR check below cannot match in the same call.
            strWhere = strWhere.Remove(strWhere.Length - 3, 3)
        End If

        ' This check runs after the AND removal, so at most one AND and then one OR can be
        ' dropped. An OR tail comes from a range entry or a single-code entry (' OR ') in last
        ' position.
        If strWhere.EndsWith("OR") Then
            ' Example: the customer list '42' with a digit count of 5 ends in "' OR". Removing OR
            ' leaves "' ", and the final result is ' AND (TOKUI.CODE =' followed by the quoted
            ' '00042' plus 10 spaces, then ' )'.
            strWhere = strWhere.Remove(strWhere.Length - 2, 2)
        End If
        ' An empty clause stays empty, so the caller receives no extra condition. Otherwise the
        ' leading ' AND ' and the enclosing parentheses let the text be appended after a WHERE
        ' that already holds a condition.
        If Not String.IsNullOrEmpty(strWhere) Then
            ' Field-mode example: ' AND (TOKUI.NM1 LIKE '%Sun%')'. In code-list mode, every term
            ' of the list ends up inside this one pair of parentheses.
            strWhere = " AND (" & strWhere & ")"
        End If
        ' This only clears the local reference to the settings object.
        objSetInfo = Nothing
        ' Writes the final clause, with its leading ' AND ', to standard output on every call.
        Console.WriteLine(strWhere)
        ' The returned text is never Nothing: it is either '' or a clause that starts with ' AND
        ' ('. Both early returns also give ''.
        Return strWhere
    End Function

#End Region

End Class
