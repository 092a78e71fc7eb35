/*
 * Extends a text box so it holds two linked values: an internal object and an external display
 * string. A ValidBase that ValidFactory builds from Validation and ValidationOptions converts
 * between them. Every change funnels through SetValues, which raises ValueChanged and updates
 * Text, showing strHelpText instead whenever the external value is empty. Focus handling shows or
 * hides the soft input panel, clears or restores the help text and registers with a FormExt as its
 * current control. When focus leaves with edited Text, Text is assigned to strExternal, which
 * converts it and may show a message box and refocus. While the FormExt has validations suspended,
 * the control is handed to SetValidNeeded instead.
 */
using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using RENBEBEX.Classes.Valid;

namespace RENBEBEX.Classes.Controls
{
    /// <summary>
    /// Carries the new pair and the pair being replaced; SetValues raises it before its own fields
    /// are overwritten.
    /// </summary>
    public class ValueChangedEventArgs : EventArgs
    {
        public object objInternal;
        public string strExternal;
        public object objOldInternal;
        public string strOldExternal;

        public ValueChangedEventArgs(object objInternal,string strExternal,object objOldInternal,string strOldExternal)
        {
            this.objInternal = objInternal;
            this.strExternal = strExternal;
            this.objOldInternal = objOldInternal;
            this.strOldExternal = strOldExternal;
        }
    }

    public class TextBoxExt : System.Windows.Forms.TextBox
	{
        private bool m_SuppressAutoSIP = false;
        public bool SuppressAutoSIP
        {
            get 
            {
                return m_SuppressAutoSIP;
            }
            set 
            {
                m_SuppressAutoSIP = value;
            }
        }

        [DllImport("coredll.dll")]
        private static extern bool SipShowIM(int dwFlag);

        public TextBoxExt()
        {
            BorderStyle = BorderStyle.FixedSingle;
        }

        /// <summary>
        /// Returns true only when the text had changed, validation was not deferred, and the
        /// conversion was refused, either by a fatal error or by a warning the user cancelled. The
        /// form's validations are suspended while the strExternal assignment runs.
        /// </summary>
        public bool OnLeaveControl()
        {
            bool fNeedsValidation = false;

            if (Text != strExternal)
            {
                fNeedsValidation = true;
                if (TopLevelControl is FormExt && ((FormExt)TopLevelControl).IsValidSuspended())
                {
                    fNeedsValidation = false;
                    ((FormExt)TopLevelControl).SetValidNeeded(this);
                }
            }

            if (fNeedsValidation)
            {
                FormExt frm = TopLevelControl as FormExt;
                if (frm != null)
                    frm.SuspendValidations();
                this.strExternal = Text;
                if (frm != null)
                    frm.ResumeValidations();
                if (blnValidationError)
                    return true;
            }
            return false;
        }


        protected override void OnGotFocus(EventArgs e)
        {
            if (!m_SuppressAutoSIP)
                ShowSIP();

            // Help text is only a placeholder in Text, so it is cleared before the user types; the
            // stored values are not touched.
            if (Text == strHelpText)
                Text = "";

            if (TopLevelControl is FormExt)
                ((FormExt)TopLevelControl).CurrentControl = this;

            base.OnGotFocus (e);
        }

        protected override void OnLostFocus(EventArgs e)
        {
            if (!m_SuppressAutoSIP)
                HideSIP();

            base.OnLostFocus (e);

            bool fNeedsValidation = false;

            // This normally gets triggered from the focus set, but sometimes it doesn't.
            // So it's in here as well.
            if (Text != strExternal)
            {
                fNeedsValidation = true;
                if (TopLevelControl is FormExt && ((FormExt)TopLevelControl).IsValidSuspended())
                {
                    fNeedsValidation = false;
                    ((FormExt)TopLevelControl).SetValidNeeded(this);
                }
            }

            if (TopLevelControl is FormExt)
                ((FormExt)TopLevelControl).CurrentControl = null;

            // A changed text is converted here. Otherwise an empty box gets its help text back,
            // which also happens when validation was deferred to the form.
            if (fNeedsValidation)
                this.strExternal = Text;
            else if (Text == "" && strHelpText!="")
                Text = strHelpText;
        }

        public static void ShowSIP()
        {
            // In the designer the native coredll.dll call is skipped entirely.
            if (Setup.InDesigner)
                return;

            const int SIP_FORCEUP = 1;
            SipShowIM(SIP_FORCEUP);
        }

        public static void HideSIP()
        {
            if (Setup.InDesigner)
                return;

            const int SIP_FORCEDOWN = 0;
            SipShowIM(SIP_FORCEDOWN);
        }

        protected string m_strExternal = "";
        protected string m_strHelpText = "";
        protected string m_strValid = "";
        protected string m_strValidOptions = "";
        public event EventHandler ValueChanged;
        protected object m_objInternal;
        protected bool blnValidationError = false;
        protected ValidBase valid = null;

        public object objInternal
        {
            get
            {
                return m_objInternal;
            }
            set
            {
                // Setting the internal value clears any earlier validation error and derives the
                // display string. Null gives an empty display, no validator gives ToString(), and
                // a validator fills it through OConv. In the designer the current display string
                // is kept.
                blnValidationError = false;

                if (Setup.InDesigner)
                    SetValues(value,m_strExternal);
                else
                {
                    if (value==null)
                        SetValues(null,"");
                    else if (valid==null)
                        SetValues(value,value.ToString());
                    else
                    {
                        ValidValue v = new ValidValue(value,null);
                        valid.OConv(v);
                        SetValues(v);
                    }
                }
            }
        }

        public bool ShouldSerializeobjInternal()
        {
            return m_objInternal!=null;
        }

        /// <summary>
        /// Clears the field directly, so unlike the property setter it raises no ValueChanged and
        /// leaves Text as it is.
        /// </summary>
        public void ResetobjInternal()
        {
            m_objInternal = null;
        }

        public string strExternal
        {
            get
            {
                return m_strExternal;
            }
            set
            {
                blnValidationError = false;

                // Null or empty input clears both values without consulting the validator.
                // Otherwise IConv fills the internal value. On a fatal error, or on a warning
                // answered with Cancel, the stored values stay unchanged, blnValidationError is
                // set and focus returns to the box so the entry can be corrected. Answering OK on
                // a warning accepts the converted values.
                if (value==null)
                    SetValues(null,"");
                else if (value.Length<=0)
                    SetValues(null,"");
                else if (Setup.InDesigner)
                    SetValues(m_objInternal,value);
                else if (valid==null)
                    SetValues(value,value);
                else
                {
                    ValidValue v = new ValidValue(null,value);
                    valid.IConv(v);
                    if (v.strError==null)
                        SetValues(v);
                    else if (v.bFatalError)
                    {
                        blnValidationError = true;
                        MessageBox.Show(v.strError,"Validation Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation,
                            MessageBoxDefaultButton.Button1);
                        Focus();
                    }
                    else
                    {
                        DialogResult res = MessageBox.Show(v.strError,"Validation Warning",
                            MessageBoxButtons.OKCancel,
                            MessageBoxIcon.Information,
                            MessageBoxDefaultButton.Button1);
                        if (res==DialogResult.OK)
                            SetValues(v);
                        else
                        {
                            blnValidationError = true;
                            Focus();
                        }
                    }
                }
            }
        }

        public string strHelpText
        {
            get
            {
                return m_strHelpText;
            }
            set
            {            
                if (value==null)
                    m_strHelpText = "";
                else
                    m_strHelpText = value;
                // Reapplies the current values so an empty box shows the new help text at once.
                SetValues(objInternal,strExternal);
            }
        }

        public void SetValues(ValidValue val)
        {
            SetValues(val.objInternal,val.strExternal);
        }

        public void SetValues(object objInternal, string strExternal)
        {
            if (strExternal==null)
                strExternal = "";

            // object != compares references, so an equal boxed value still counts as a change:
            // assigning a newly boxed 5 over a stored boxed 5 raises ValueChanged.
            if (m_objInternal!=objInternal || m_strExternal!=strExternal)
            {
                if (ValueChanged!=null)
                    OnValueChanged(new ValueChangedEventArgs(objInternal,strExternal,m_objInternal,m_strExternal));
            }

            m_objInternal = objInternal;
            if (strExternal.Length <= 0)
                strExternal = "";
            this.m_strExternal = strExternal;

            // Text is assigned only when it differs, and it shows the help text whenever the
            // external value is empty.
            if (this.strExternal=="")
            {
                if (Text != strHelpText)
                    Text = strHelpText;
            }
            else if (Text != this.strExternal)
                Text = this.strExternal;
        }

        protected virtual void OnValueChanged(ValueChangedEventArgs e)
        {
            if (ValueChanged!=null)
                ValueChanged(this,e);
        }

        public string Validation
        {
            get
            {
                return m_strValid;
            }
            set
            {
                if (value==null)
                    m_strValid="";
                else
                    m_strValid=value;
                // The validator is rebuilt from both strings, so Validation and ValidationOptions
                // can be set in either order. Values already stored are not reconverted.
                valid = ValidFactory.CreateValid(m_strValid,m_strValidOptions);
            }
        }

        public string ValidationOptions
        {
            get
            {
                return m_strValidOptions;
            }
            set
            {
                if (value==null)
                    m_strValidOptions="";
                else
                    m_strValidOptions = value;
                if (valid!=null)
                    valid.SetOptions(m_strValidOptions);
            }
        }
    }
}
