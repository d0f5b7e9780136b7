Option Strict On
Option Explicit On


Partial Public Class EMR_SurgeryFollowuDataView

	'''<summary>
	'''Head1 control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead

	'''<summary>
	'''script1 control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents script1 As Global.System.Web.UI.ScriptManager

	'''<summary>
	'''UpdateProgress1 control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress

	'''<summary>
	'''DivRightCloseButton control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents DivRightCloseButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl

	'''<summary>
	'''hidScrollPos control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents hidScrollPos As Global.System.Web.UI.HtmlControls.HtmlInputHidden

	'''<summary>
	'''txtFromDt control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents txtFromDt As Global.System.Web.UI.HtmlControls.HtmlInputText

	'''<summary>
	'''txtToDate control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents txtToDate As Global.System.Web.UI.HtmlControls.HtmlInputText

	'''<summary>
	'''chkYear control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents chkYear As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

	'''<summary>
	'''cmbYear control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents cmbYear As Global.System.Web.UI.WebControls.DropDownList

	'''<summary>
	'''chkMonth control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents chkMonth As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

	'''<summary>
	'''cmbMonth control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents cmbMonth As Global.System.Web.UI.WebControls.DropDownList

	'''<summary>
	'''txtSurgeon control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents txtSurgeon As Global.System.Web.UI.HtmlControls.HtmlInputText

	'''<summary>
	'''hidSurgeon control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents hidSurgeon As Global.System.Web.UI.HtmlControls.HtmlInputHidden

	'''<summary>
	'''txtAnesthesiologist control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents txtAnesthesiologist As Global.System.Web.UI.HtmlControls.HtmlInputText

	'''<summary>
	'''hidAnesthesiologist control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents hidAnesthesiologist As Global.System.Web.UI.HtmlControls.HtmlInputHidden

	'''<summary>
	'''hdnDocID control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents hdnDocID As Global.System.Web.UI.HtmlControls.HtmlInputHidden

	'''<summary>
	'''txtSurgery control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents txtSurgery As Global.System.Web.UI.HtmlControls.HtmlInputText

	'''<summary>
	'''hidSurgery control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents hidSurgery As Global.System.Web.UI.HtmlControls.HtmlInputHidden

	'''<summary>
	'''txtAnesthesia control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents txtAnesthesia As Global.System.Web.UI.HtmlControls.HtmlInputText

	'''<summary>
	'''hidAnesthesia control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents hidAnesthesia As Global.System.Web.UI.HtmlControls.HtmlInputHidden

	'''<summary>
	'''cmbTemplate control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents cmbTemplate As Global.System.Web.UI.WebControls.DropDownList

	'''<summary>
	'''btnLoadTemplate control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents btnLoadTemplate As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''PATIENTID control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents PATIENTID As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''PATIENTNAME control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents PATIENTNAME As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''SURGERYNAME control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents SURGERYNAME As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''SURGERYDATE control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents SURGERYDATE As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''FOLLOWUPDATE control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents FOLLOWUPDATE As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''SURGEONS control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents SURGEONS As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''CHIEFSURGEON control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents CHIEFSURGEON As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''GUESTSURGEON control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents GUESTSURGEON As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''DIAGNOSIS control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents DIAGNOSIS As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''SURGERYTYPE control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents SURGERYTYPE As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''ANESTHESIATYPE control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents ANESTHESIATYPE As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''ANESTHESIOLOGISTS control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents ANESTHESIOLOGISTS As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''FIRSTANESTHESIOLOGIST control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents FIRSTANESTHESIOLOGIST As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''SECONDANESTHESIOLOGIST control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents SECONDANESTHESIOLOGIST As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''cmbDepartment control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents cmbDepartment As Global.System.Web.UI.WebControls.DropDownList

	'''<summary>
	'''cmbOrgans control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents cmbOrgans As Global.System.Web.UI.WebControls.DropDownList

	'''<summary>
	'''RptRptHead control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents RptRptHead As Global.System.Web.UI.WebControls.Repeater

	'''<summary>
	'''btnAddRptHead control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents btnAddRptHead As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''RptReportColumns control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents RptReportColumns As Global.System.Web.UI.WebControls.Repeater

	'''<summary>
	'''txtRptHeader control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents txtRptHeader As Global.System.Web.UI.HtmlControls.HtmlInputText

	'''<summary>
	'''btnReptHeaderSave control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents btnReptHeaderSave As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''btnClear control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents btnClear As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''hidRptTemplateID control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents hidRptTemplateID As Global.System.Web.UI.HtmlControls.HtmlInputHidden

	'''<summary>
	'''updMessage control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents updMessage As Global.System.Web.UI.UpdatePanel

	'''<summary>
	'''form1 control.
	'''</summary>
	'''<remarks>
	'''Auto-generated field.
	'''To modify move field declaration from designer file to code-behind file.
	'''</remarks>
	Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

	'''<summary>
	'''Profile property.
	'''</summary>
	'''<remarks>
	'''Auto-generated property.
	'''</remarks>
	Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
		Get
			Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
		End Get
	End Property

	'''<summary>
	'''ApplicationInstance property.
	'''</summary>
	'''<remarks>
	'''Auto-generated property.
	'''</remarks>
	Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
		Get
			Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
		End Get
	End Property
End Class
