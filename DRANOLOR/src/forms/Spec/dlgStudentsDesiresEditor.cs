/*
 * Edits or creates one student-desires row in a modal dialog whose tables come from the
 * ucStudentsDesires control passed in. On load it binds the organisation lookup to that control's
 * organisation table and, when a row was given, copies its fields into the editors, showing null
 * texts as empty strings. Closing with OK runs Save, which rejects a missing organisation or date
 * and keeps the dialog open. Otherwise Save writes trimmed texts into the row, creating a new row
 * and adding it to the desires table when none was given. The organisation-editor button opens a
 * dialog on the same organisation table.
 */
using System;
using System.Data;
using System.Windows.Forms;
using SOLBEFEN;
using DevExpress;
using DRANOLOR.forms._Spec;
using DRANOLOR.ucontrols._Spec;

namespace DRANOLOR.forms.Spec
{
  public partial class dlgStudentsDesiresEditor : DevExpress.XtraEditors.XtraForm
  {
    private ucStudentsDesires ucStudDesires;
    private dsSOLBEFEN.plStudentsDesiresRow desireRow;
    

    private dsSOLBEFEN.plStudentsDesiresDataTable DT_Desires
    {
      get { return ucStudDesires.dt_desires; }
    }
    private dsSOLBEFEN.plOrganisationDataTable DT_Org
    {
      get { return ucStudDesires.dt_org; }
    }

    public dsSOLBEFEN.plOrganisationRow SelectedOrg
   {
     // Finds the chosen organisation by its Id value in DT_Org, or returns null while nothing is
     // chosen.
     get {return lookOrg.EditValue != null ? DT_Org.FindById((int)Global.GetValueIsDBNull(lookOrg.EditValue)) : null; }
   }
    
    public dlgStudentsDesiresEditor(ucStudentsDesires ucStudDesires, dsSOLBEFEN.plStudentsDesiresRow stdesrow)
    {
      InitializeComponent();
      this.ucStudDesires = ucStudDesires;
      desireRow = stdesrow;
    }
    private void dlgStudentsDesiresEditor_Load(object sender, EventArgs e)
    {
      lookOrg.Properties.DataSource = DT_Org;
      lookOrg.Properties.DisplayMember = "Name";
      lookOrg.Properties.ValueMember = "Id";

      // With no row given, the editors stay empty and Save later creates the row.
      if (desireRow != null)
      {
        lookOrg.EditValue = desireRow.OrgId;
        dateEdit1.EditValue = desireRow.Date;
        txtPost.Text = desireRow.IsPostNull() ? "" : desireRow.Post;
        txtSoft.Text = desireRow.IsSoftNull() ? "" : desireRow.Soft;
        txtMoney.Text = desireRow.IsMoneyNull() ? "" : desireRow.Money;
        txtSatisfaction.Text = desireRow.IsSatisfactionNull() ? "" : desireRow.Satisfaction;
        txtEmployment.Text = desireRow.IsEmploymentNull() ? "" : desireRow.Employment;
        txtFunctions.Text = desireRow.IsFunctionsNull() ? "" : desireRow.Functions;
        txtSkills.Text = desireRow.IsSkillsNull() ? "" : desireRow.Skills;

      }           
   }

    private void dlgEditor_FormClosing(object sender, FormClosingEventArgs e)
    {
      // Only OK runs Save; a failed check sets Cancel so the user can correct the fields.
      if (DialogResult == DialogResult.OK)
        if (!Save())
          e.Cancel = true;
    }

    private bool Save()
    {
      if (lookOrg.EditValue == null)
      {
        DevExpress.XtraEditors.XtraMessageBox.Show("Не указано предприятие! Укажите предприятие или отмените операцию", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
        return false;
      }

      if (dateEdit1.EditValue == null)
      {
        DevExpress.XtraEditors.XtraMessageBox.Show("Не указана дата! Укажите дату или отмените операцию", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
        return false;
      }

      

      if(desireRow == null)
        desireRow = DT_Desires.NewplStudentsDesiresRow();

      // Both casts rely on the null checks above, and ValueMember "Id" supplies the int.
      desireRow.OrgId = (int)lookOrg.EditValue;
      desireRow.Date = (DateTime)dateEdit1.EditValue;
      desireRow.Post = Global.STrim(txtPost.Text);
      desireRow.Money = Global.STrim(txtMoney.Text);
      desireRow.Satisfaction = Global.STrim(txtSatisfaction.Text);
      desireRow.Employment = Global.STrim(txtEmployment.Text);
      desireRow.Soft = Global.STrim(txtSoft.Text);
      desireRow.Skills = Global.STrim(txtSkills.Text);
      desireRow.Functions = Global.STrim(txtFunctions.Text);

      // A newly created row stays Detached until it is added here; an existing row is only
      // updated, so it is never added twice.
      if (desireRow.RowState == DataRowState.Detached)
        DT_Desires.AddplStudentsDesiresRow(desireRow);

      return true;
    }

    private void bOrgEditor_Click(object sender, EventArgs e)
    {
      dlgOrgEditor dlgOrg = new dlgOrgEditor(DT_Org);
      dlgOrg.ShowDialog();
    }
  }
}
