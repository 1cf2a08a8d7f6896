// Stands in for DevExpress XtraSplashScreen: SplashScreenManager shows a plain wait window.
using System;
using System.Windows.Forms;

namespace DevExpress.XtraSplashScreen
{
    public partial class SplashScreenManager : IDisposable
    {
        static Form shown;
        public static SplashScreenManager Default { get; private set; }
        public static void ShowWaitForm() => ShowForm(null, typeof(Form), true, true);
        public static void ShowForm(Type formType) => ShowForm(null, formType, true, true);
        public static void ShowForm(Form parentForm, Type formType, bool useFadeIn, bool useFadeOut)
        {
            if (shown != null) return;
            shown = new Form { Text = "Подождите...", Width = 260, Height = 80, StartPosition = FormStartPosition.CenterScreen, FormBorderStyle = FormBorderStyle.FixedToolWindow, ShowInTaskbar = false };
            shown.Show(parentForm);
            Default = new SplashScreenManager();
        }
        public static void CloseForm() => CloseForm(false);
        public static void CloseForm(bool throwExceptionIfAlreadyClosed) { shown?.Close(); shown = null; Default = null; }
        public static void CloseWaitForm() => CloseForm(false);
        public bool IsSplashFormVisible => shown != null;
        public void SetWaitFormCaption(string caption) { if (shown != null) shown.Text = caption; }
        public void SetWaitFormDescription(string description) { if (shown != null) shown.Text = description; }
        public void Dispose() { }
    }
}
