' Recalculates one stock detail row whenever one of its numeric boxes changes. A single
' TextChanged handler, shared by the detail boxes, recovers the row number and column letter from
' the sender. The column picks which dependent boxes of that row (J, L, O, P, Q, R) are recomputed
' through RoundMath and AmountPriceMath. Written boxes are detached from the handler during the
' write and reattached afterwards. Each written box, then the edited box, goes to
' DetailDrAry_Update, and TotalCalculation runs last.
Imports IT2CommonLib

Partial Public Class FrmTradeTelephone
	Inherits IT2ScreenCtl.frmBaseDetails

#Region "商品在庫"

	''' <summary>
	''' 数量・単価変更
	''' </summary>
	Private Sub txtDetail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

		' The row number is the box name with its tag removed, and the column is the tag from
		' index 9 on. For a tag "txtDetailL" and name "txtDetailL3", the row is "3" and the column
		' "L". Sibling boxes are then looked up in cllDetail as "txtDetail" plus column plus row.
		Dim lintRowNo As String
		Dim txtDetail As Object

		txtDetail = sender
		' If removing the tag leaves no number, the box cannot be tied to a row, so the user is
		' warned and nothing is recalculated.
		If IsNumeric(txtDetail.Name.Replace(txtDetail.tag, "")) Then
			lintRowNo = txtDetail.Name.Replace(txtDetail.tag, "")
		Else
			MsgBox("データの取得に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
			Exit Sub
		End If

		' A lone minus sign is what is typed before a negative number; it is ignored so incomplete
		' input never reaches the arithmetic.
		If txtDetail.TEXT.TRIM() = "-" Then Exit Sub

		Try
			Select Case txtDetail.Tag.Substring(9)
				Case "I", "J"
					' L is detached before it is written; if the write raised its TextChanged
					' here, the "L" branch would recompute J from L and feed back into this one.
					RemoveHandler CType(cllDetail("txtDetailL" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					CType(cllDetail("txtDetailL" & lintRowNo.ToString), IT2EXCtextBox).ValueText = CType(RoundMath(CType(CType(cllDetail("txtDetailI" & lintRowNo.ToString), IT2EXCtextBox).ValueText * CType(cllDetail("txtDetailJ" & lintRowNo.ToString), IT2EXCtextBox).ValueText, Double), 2, 1), Decimal)

					RemoveHandler CType(cllDetail("txtDetailO" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					CType(cllDetail("txtDetailO" & lintRowNo.ToString), IT2EXCtextBox).Text = AmountPriceMath("ORIGNL", CType(cllDetail("txtDetailL" & lintRowNo.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetailM" & lintRowNo.ToString), IT2EXCtextBox).ValueText)
					RemoveHandler CType(cllDetail("txtDetailP" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					CType(cllDetail("txtDetailP" & lintRowNo.ToString), IT2EXCtextBox).Text = AmountPriceMath("SELL", CType(cllDetail("txtDetailL" & lintRowNo.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetailN" & lintRowNo.ToString), IT2EXCtextBox).ValueText)

					' Queued messages are processed while the written boxes are still detached,
					' before their handlers are reattached below.
					System.Windows.Forms.Application.DoEvents()

					AddHandler CType(cllDetail("txtDetailL" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					AddHandler CType(cllDetail("txtDetailO" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					AddHandler CType(cllDetail("txtDetailP" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged

					' Each recalculated box is passed with the row number so its new value is
					' recorded; the edited box itself follows after the Select.
					DetailDrAry_Update(cllDetail.item("txtDetailL" & lintRowNo.ToString), lintRowNo)
					DetailDrAry_Update(cllDetail.item("txtDetailO" & lintRowNo.ToString), lintRowNo)
					DetailDrAry_Update(cllDetail.item("txtDetailP" & lintRowNo.ToString), lintRowNo)

				Case "L"
					'単価 ＝  数量÷入数   ※入数で割り切れない場合は小数点3位まで計算 2022/MAY/06
					RemoveHandler CType(cllDetail("txtDetailJ" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged

					If CType(cllDetail("txtDetailI" & lintRowNo.ToString), IT2EXCtextBox).ValueText <> 0 Then 'ゼロ除算対応　2022/MAY/10
						Select Case Info.CHAIN_MODE
							Case 0
								' J is L divided by I, for example L=10 and I=3 give 3.333…, kept
								' to three decimals. Case Else does the same calculation.
								CType(cllDetail("txtDetailJ" & lintRowNo.ToString), IT2EXCtextBox).ValueText = CType(RoundMath(CType(CType(cllDetail("txtDetailL" & lintRowNo.ToString), IT2EXCtextBox).ValueText / CType(cllDetail("txtDetailI" & lintRowNo.ToString), IT2EXCtextBox).ValueText, Double), 0, 3), Decimal)
							Case ChainDomCode.畑島
								'数量/入数は小数第2位まで計算(四捨五入)し、それを単価にする
								CType(cllDetail("txtDetailJ" & lintRowNo.ToString), IT2EXCtextBox).ValueText = CType(RoundMath(RoundMath(CType(CType(cllDetail("txtDetailL" & lintRowNo.ToString), IT2EXCtextBox).ValueText, Double), 0, 2) / RoundMath(CType(CType(cllDetail("txtDetailI" & lintRowNo.ToString), IT2EXCtextBox).ValueText, Double), 0, 2), 0, 2), Decimal)
							Case Else
								CType(cllDetail("txtDetailJ" & lintRowNo.ToString), IT2EXCtextBox).ValueText = CType(RoundMath(CType(CType(cllDetail("txtDetailL" & lintRowNo.ToString), IT2EXCtextBox).ValueText / CType(cllDetail("txtDetailI" & lintRowNo.ToString), IT2EXCtextBox).ValueText, Double), 0, 3), Decimal)
						End Select

					Else
						CType(cllDetail("txtDetailJ" & lintRowNo.ToString), IT2EXCtextBox).ValueText = 0
					End If

					' O and P are rebuilt from the new L just as in the I/J branch; Q and R are
					' left alone because they are based on K.
					RemoveHandler CType(cllDetail("txtDetailO" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					CType(cllDetail("txtDetailO" & lintRowNo.ToString), IT2EXCtextBox).Text = AmountPriceMath("ORIGNL", CType(cllDetail("txtDetailL" & lintRowNo.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetailM" & lintRowNo.ToString), IT2EXCtextBox).ValueText)
					RemoveHandler CType(cllDetail("txtDetailP" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					CType(cllDetail("txtDetailP" & lintRowNo.ToString), IT2EXCtextBox).Text = AmountPriceMath("SELL", CType(cllDetail("txtDetailL" & lintRowNo.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetailN" & lintRowNo.ToString), IT2EXCtextBox).ValueText)

					System.Windows.Forms.Application.DoEvents()

					AddHandler CType(cllDetail("txtDetailJ" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					AddHandler CType(cllDetail("txtDetailO" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					AddHandler CType(cllDetail("txtDetailP" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged

					DetailDrAry_Update(cllDetail.item("txtDetailJ" & lintRowNo.ToString), lintRowNo)
					DetailDrAry_Update(cllDetail.item("txtDetailO" & lintRowNo.ToString), lintRowNo)
					DetailDrAry_Update(cllDetail.item("txtDetailP" & lintRowNo.ToString), lintRowNo)

				' M feeds both "ORIGNL" amounts: O from L and Q from K.
				Case "M"
					RemoveHandler CType(cllDetail("txtDetailO" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					CType(cllDetail("txtDetailO" & lintRowNo.ToString), IT2EXCtextBox).Text = AmountPriceMath("ORIGNL", CType(cllDetail("txtDetailL" & lintRowNo.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetailM" & lintRowNo.ToString), IT2EXCtextBox).ValueText)
					RemoveHandler CType(cllDetail("txtDetailQ" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					CType(cllDetail("txtDetailQ" & lintRowNo.ToString), IT2EXCtextBox).Text = AmountPriceMath("ORIGNL", CType(cllDetail("txtDetailK" & lintRowNo.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetailM" & lintRowNo.ToString), IT2EXCtextBox).ValueText)

					System.Windows.Forms.Application.DoEvents()

					AddHandler CType(cllDetail("txtDetailO" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					AddHandler CType(cllDetail("txtDetailQ" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged

					DetailDrAry_Update(cllDetail.item("txtDetailO" & lintRowNo.ToString), lintRowNo)
					DetailDrAry_Update(cllDetail.item("txtDetailQ" & lintRowNo.ToString), lintRowNo)

				' N feeds both "SELL" amounts: P from L and R from K.
				Case "N"
					RemoveHandler CType(cllDetail("txtDetailP" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					CType(cllDetail("txtDetailP" & lintRowNo.ToString), IT2EXCtextBox).Text = AmountPriceMath("SELL", CType(cllDetail("txtDetailL" & lintRowNo.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetailN" & lintRowNo.ToString), IT2EXCtextBox).ValueText)
					RemoveHandler CType(cllDetail("txtDetailR" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					CType(cllDetail("txtDetailR" & lintRowNo.ToString), IT2EXCtextBox).Text = AmountPriceMath("SELL", CType(cllDetail("txtDetailK" & lintRowNo.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetailN" & lintRowNo.ToString), IT2EXCtextBox).ValueText)

					System.Windows.Forms.Application.DoEvents()

					AddHandler CType(cllDetail("txtDetailP" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					AddHandler CType(cllDetail("txtDetailR" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged

					DetailDrAry_Update(cllDetail.item("txtDetailP" & lintRowNo.ToString), lintRowNo)
					DetailDrAry_Update(cllDetail.item("txtDetailR" & lintRowNo.ToString), lintRowNo)

				' K is the second base quantity: Q pairs it with M and R with N, mirroring how L
				' drives O and P.
				Case "K"
					RemoveHandler CType(cllDetail("txtDetailQ" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					CType(cllDetail("txtDetailQ" & lintRowNo.ToString), IT2EXCtextBox).Text = AmountPriceMath("ORIGNL", CType(cllDetail("txtDetailK" & lintRowNo.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetailM" & lintRowNo.ToString), IT2EXCtextBox).ValueText)
					RemoveHandler CType(cllDetail("txtDetailR" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					CType(cllDetail("txtDetailR" & lintRowNo.ToString), IT2EXCtextBox).Text = AmountPriceMath("SELL", CType(cllDetail("txtDetailK" & lintRowNo.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetailN" & lintRowNo.ToString), IT2EXCtextBox).ValueText)

					System.Windows.Forms.Application.DoEvents()

					AddHandler CType(cllDetail("txtDetailQ" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
					AddHandler CType(cllDetail("txtDetailR" & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged

					DetailDrAry_Update(cllDetail.item("txtDetailQ" & lintRowNo.ToString), lintRowNo)
					DetailDrAry_Update(cllDetail.item("txtDetailR" & lintRowNo.ToString), lintRowNo)

				' T has no dependent boxes, so only its own value is recorded; it is passed again
				' at the common update below.
				Case "T"

					DetailDrAry_Update(cllDetail.item("txtDetailT" & lintRowNo.ToString), lintRowNo)


			End Select

			' The edited box is recorded after its dependants in every branch.
			DetailDrAry_Update(sender, lintRowNo)

			' Totals are recalculated only after the row's values are recorded, so they include
			' this edit.
			Call TotalCalculation()

		Catch ex As Exception
			' Detached computed fields get their handler back, exactly once each.
			For Each lstrCol As String In New String() {"J", "L", "O", "P", "Q", "R"}
				' RemoveHandler on a box that is not attached has no effect. Removing first
				' therefore leaves one subscription whether the failure came before or after the
				' branch reattached its boxes.
				RemoveHandler CType(cllDetail("txtDetail" & lstrCol & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
				AddHandler CType(cllDetail("txtDetail" & lstrCol & lintRowNo.ToString), IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
			Next
			' Writes already made in the failed branch are not undone, so the row can stay partly
			' recalculated; the user sees the message and stack trace.
			MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
			Exit Sub
		End Try


	End Sub

#End Region


End Class
