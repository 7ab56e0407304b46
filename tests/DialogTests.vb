Imports Normevel.Libs

' The program's own message and input boxes (JS_Funs.JS_MsgBox / JS_InputBox), built on the DevExpress stand-in.
<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class DialogTests
    <Test> Public Sub MessageAndInputBoxesAnswerWhatTheUserDid()
        AppSession.Answer(Function(f)
                              If TypeOf f Is JS_InputShow Then
                                  Dim box = CType(f, JS_InputShow)
                                  box.nudValue.EditValue = 7.5D
                                  box.JS_ActionBar1.btnEdit.PerformClick()
                              End If
                              Return True
                          End Function)
        Assert.AreEqual(DialogResult.OK, JS_Funs.JS_MsgBox("Lưu thành công", MsgBoxStyle.OkOnly, JS_MsgImage.Info, JS_MsgButton.OKOnly))
        Assert.AreEqual("Lưu thành công", AppSession.Messages.Last)
        Assert.AreEqual(7.5D, JS_Funs.JS_InputBox("Số lượng", "Nhập", 2D))
    End Sub
End Class
