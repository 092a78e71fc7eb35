/*
 * Keeps Windows Forms screens in a static stack of layers, with the top layer being the current
 * form. DisplayForm either reshows a cached runner or builds a new form on the main thread. It
 * then pushes the runner and either hides the previous layer (HideAndShow) or closes or caches it
 * (Close). Forms implementing IFormReusable are hidden and kept in a static table keyed by type
 * rather than closed, and GetFormRunner hands them out again. Calls on a form go through
 * InvokeMethod, which runs directly on the form's thread and uses Form.Invoke from anywhere else.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using RENBEBEX.Classes.Barcode;
using RENBEBEX.Classes.Controls;
using RENBEBEX.Classes.Event;
using RENBEBEX.Classes.FormTypes;
using RENBEBEX.Classes.Menu;
using RENBEBEX.Classes.Toolbar;

namespace RENBEBEX.Classes
{
    public class FormRunner
    {
        /// <summary>
        /// Shown by DisplayForm in the current form's work notice while the next form loads.
        /// </summary>
        public const string globalWaitStr = "Please Wait...";
        /// <summary>
        /// Static, so one builder serves every runner. FormNowLoaded calls it for IMenu forms, so
        /// it must be set before such a form is shown.
        /// </summary>
        private static IMenuBuilder menuBuilder;
        /// <summary>
        /// Used by showFooter for IToolbar forms; static like the menu builder.
        /// </summary>
        private static IToolbarBuilder toolbarBuilder;
        /// <summary>
        /// The thread that built the first form: CreateNewForm sets it while it is null.
        /// DisplayNewForm marshals any other thread back to it, and CloseAllForms runs inline only
        /// on it.
        /// </summary>
        public static Thread threadMain;
        /// <summary>
        /// Lifecycle stage. Code compares it with &lt; and &gt;=, so the numeric order of
        /// FormStates decides many branches.
        /// </summary>
        public FormStates FormState;
        /// <summary>
        /// While true, onFormClosingRunner hides the form and retries the close from TimerCloser
        /// instead of letting it close.
        /// </summary>
        private bool bInWaitLoop;
        /// <summary>
        /// The thread that built the form; InvokeMethod calls handlers directly only when it is
        /// running on this thread.
        /// </summary>
        private Thread threadForm;
        private Type typeForm;
        public Form form;
        private System.Windows.Forms.Timer TimerCloser;
        /// <summary>
        /// Run with this runner each time the form is built or redisplayed, before PreDisplay;
        /// Cache clears it.
        /// </summary>
        private FormRunnerEvent m_OnFormDisplay;
        /// <summary>
        /// Run when the form finally closes. Under LastHandler.Close it is handed from the previous
        /// layer to the new one, so it follows a chain of replacement forms.
        /// </summary>
        private NoParamEvent OnFormLastClosed;
        /// <summary>
        /// Set by DisplayForm, cleared by Cache, read through GetDisplayFlag.
        /// </summary>
        private bool m_bDisplayFlag;
        /// <summary>
        /// The runner hidden beneath this one under HideAndShow; it is revealed when this form
        /// closes.
        /// </summary>
        private FormRunner formRunnerLast;
        public MainMenu menuMain;
        public ToolBar toolBar;
        public MenuItem menuOptions;
        public MenuItem menuExit;
        /// <summary>
        /// Decides what happens to the layer below when this form is shown: Close closes or caches
        /// it, HideAndShow hides it and brings it back when this form closes.
        /// </summary>
        private LastHandler lastHandler;
        public MenuItem menuAssignment;
        /// <summary>
        /// Set when ChangeCurrent arrives while this form is not on top, together with the text to
        /// apply once it is revealed.
        /// </summary>
        protected bool blnCurrentIsDirty;
        protected string AssignmentText;

        /// <summary>
        /// Displayed runners, with the top as the current form. Pushes and pops happen under
        /// lock(typeof(FormRunner)).
        /// </summary>
        private static Stack stackFormLayers = new Stack();
        /// <summary>
        /// Hidden reusable runners keyed by form Type. There is at most one per type, because Cache
        /// closes a second instance rather than storing it.
        /// </summary>
        private static Hashtable CachedFormRunners = new Hashtable();
        /// <summary>
        /// Held around form construction and AfterLoad in CreateNewForm.
        /// </summary>
        public static object GlobalLock = new object();

        public static IMenuBuilder MenuBuilder
        {
            get { return menuBuilder; }
            set { menuBuilder = value; }
        }

        public static IToolbarBuilder ToolBarBuilder
        {
            get { return toolbarBuilder; }
            set { toolbarBuilder = value; }
        }

        /// <summary>
        /// Reports the cached runners first, as NotOpen, then each layer from bottom to top.
        /// Stack.ToArray puts the top at index 0, so counting down from the last index walks
        /// upward.
        /// </summary>
        public static void WalkAllForms(FormWalkerEvent target)
        {
            FormRunner runner;
            foreach (DictionaryEntry entry in CachedFormRunners)
            {
                runner = (FormRunner)entry.Value;
                target(runner, FormWalkerStatuses.NotOpen);
            }

            object[] layers = stackFormLayers.ToArray();
            for (int i = layers.Length - 1; i >= 0; i--)
            {
                runner = (FormRunner)layers[i];
                // Only the top layer is marked current; the layers below it are reported as not
                // current.
                if (i == 0)
                {
                    target(runner, FormWalkerStatuses.Current);
                }
                else
                {
                    target(runner, FormWalkerStatuses.NotCurrent);
                }
            }
        }

        /// <summary>
        /// On the main thread the close runs inline. From any other thread a new thread does it,
        /// and the caller returns without waiting.
        /// </summary>
        public static void CloseAllForms()
        {
            if (threadMain.Equals(Thread.CurrentThread))
            {
                CloseAllFormsThreadTarget();
                return;
            }
            Thread closer = new Thread(new ThreadStart(CloseAllFormsThreadTarget));
            closer.Start();
        }

        /// <summary>
        /// Takes and empties both the cache and the layer stack under the lock, then cancels each
        /// runner outside it without waiting. Cached runners are cancelled first, then the layers
        /// from the top down.
        /// </summary>
        private static void CloseAllFormsThreadTarget()
        {
            ArrayList runners = new ArrayList(10);
            lock (typeof(FormRunner))
            {
                foreach (DictionaryEntry entry in CachedFormRunners)
                {
                    runners.Add((FormRunner)entry.Value);
                }
                CachedFormRunners.Clear();
                while (stackFormLayers.Count > 0)
                {
                    runners.Add((FormRunner)stackFormLayers.Pop());
                }
            }
            for (int i = 0; i < runners.Count; i++)
            {
                FormRunner runner = (FormRunner)runners[i];
                runner.Cancel(false);
            }
        }

        /// <summary>
        /// Returns the top of the layer stack, or null when no form is displayed.
        /// </summary>
        public static FormRunner CurrentFormRunner()
        {
            FormRunner current = null;
            if (stackFormLayers.Count > 0)
            {
                current = (FormRunner)stackFormLayers.Peek();
            }
            return current;
        }

        public static void ShowCurrentForm()
        {
            FormRunner current = CurrentFormRunner();
            if (current != null)
            {
                current.ShowFormInvoker();
            }
        }

        public static int GetNumLayers()
        {
            return stackFormLayers.Count;
        }

        public bool IsCurrentForm
        {
            get
            {
                lock (typeof(FormRunner))
                {
                    return this == CurrentFormRunner();
                }
            }
        }

        /// <summary>
        /// Pushes this runner and returns the former top. Under Close the former top is popped
        /// first, because it is about to be closed or cached; under HideAndShow it stays beneath.
        /// Example: from [A], B with Close leaves [B] and returns A; C with HideAndShow then gives
        /// [B, C] and returns B.
        /// </summary>
        private FormRunner PushCurrentFormLayer()
        {
            FormRunner previous = null;
            lock (typeof(FormRunner))
            {
                if (stackFormLayers.Count > 0)
                {
                    previous = (FormRunner)stackFormLayers.Peek();
                }
                if (previous != null && lastHandler == LastHandler.Close)
                {
                    stackFormLayers.Pop();
                }
                stackFormLayers.Push(this);
            }
            return previous;
        }

        /// <summary>
        /// Pops only when the top runner owns this form, so closing a form that is not on top
        /// leaves the stack unchanged.
        /// </summary>
        private void PopCurrentFormLayer()
        {
            lock (typeof(FormRunner))
            {
                if (stackFormLayers.Count > 0)
                {
                    FormRunner top = (FormRunner)stackFormLayers.Peek();
                    if (top != null && top.form == form)
                    {
                        stackFormLayers.Pop();
                    }
                }
            }
        }

        public static void DisplayForm(Type typeForm)
        {
            DisplayForm(typeForm, LastHandler.Close);
        }

        /// <summary>
        /// Gets the runner for the type (reusing a cached one if there is one), sets how the
        /// current layer will be treated, and shows the form.
        /// </summary>
        public static void DisplayForm(Type typeForm, LastHandler lastHandler)
        {
            FormRunner runner = GetFormRunner(typeForm);
            runner.SetLastHandler(lastHandler);
            runner.DisplayForm();
        }

        /// <summary>
        /// A cached runner is removed from the cache. If it is Closing or Cancelled, a fresh runner
        /// replaces it. If it is Displayed, Cached or Closed and its form is IFormReusableFull, the
        /// form is told FormReused. Without a cache entry, a new runner in state New is made.
        /// </summary>
        public static FormRunner GetFormRunner(Type typeForm)
        {
            FormRunner runner = (FormRunner)CachedFormRunners[typeForm];
            if (runner == null)
            {
                runner = new FormRunner(typeForm);
            }
            else
            {
                CachedFormRunners.Remove(typeForm);
                if (runner.FormState >= FormStates.Closing)
                {
                    runner = new FormRunner(typeForm);
                }
                else if (runner.FormState >= FormStates.Displayed && runner.form is IFormReusableFull)
                {
                    ((IFormReusableFull)runner.form).FormReused();
                }
            }
            return runner;
        }

        public static void PrefetchForm(Type typeForm)
        {
        }

        /// <summary>
        /// Removes a cached runner and closes its form without waiting; does nothing if the type is
        /// not cached.
        /// </summary>
        public static void DestroyCachedForm(Type typeForm)
        {
            FormRunner runner = (FormRunner)CachedFormRunners[typeForm];
            if (runner != null)
            {
                CachedFormRunners.Remove(typeForm);
                runner.Cancel(false);
            }
        }

        /// <summary>
        /// Called on a layer being left for good. A FormExt is told it was left, then IFormReusable
        /// forms are cached and every other form is closed.
        /// </summary>
        private void CloseOrCache()
        {
            if (form is FormExt)
            {
                ((FormExt)form).OnFormLeft();
            }
            if (form is IFormReusable)
            {
                Cache();
                return;
            }
            CloseFormInvoker();
        }

        /// <summary>
        /// If a runner of the same type is already cached, this one is closed instead. Otherwise
        /// the form is hidden and the runner reset to its defaults (Close handler, no callbacks,
        /// display flag off). The Cached state then sends the next DisplayForm down the
        /// RedisplayForm path.
        /// </summary>
        private void Cache()
        {
            if (CachedFormRunners.ContainsKey(typeForm))
            {
                CloseFormInvoker();
                return;
            }
            HideFormInvoker();
            CachedFormRunners[typeForm] = this;
            if (form is IFormReusableFull)
            {
                ((IFormReusableFull)form).FormCached();
            }
            FormState = FormStates.Cached;
            m_bDisplayFlag = false;
            SetLastHandler(LastHandler.Close);
            SetOnFormDisplay(null);
            SetOnFormLastClosed(null);
        }

        /// <summary>
        /// On the current form the new text is applied at once. On a hidden layer it is stored and
        /// flagged for RevealFormHandler to apply later.
        /// </summary>
        public void ChangeCurrent(string AssignmentText)
        {
            if (IsCurrentForm)
            {
                blnCurrentIsDirty = false;
                if (menuAssignment != null)
                {
                    menuAssignment.Text = AssignmentText;
                }
                if (form is IMenuUsesAssignment)
                {
                    ((IMenuUsesAssignment)form).AssignmentChanged();
                }
            }
            else
            {
                blnCurrentIsDirty = true;
                this.AssignmentText = AssignmentText;
            }
        }

        /// <summary>
        /// Runners come only from GetFormRunner; the form itself is built later by CreateNewForm.
        /// </summary>
        private FormRunner(Type typeForm)
        {
            FormState = FormStates.New;
            this.typeForm = typeForm;
            lastHandler = LastHandler.Close;
        }

        public void SetLastHandler(LastHandler lastHandler)
        {
            this.lastHandler = lastHandler;
        }

        public void SetOnFormDisplay(FormRunnerEvent OnFormDisplay)
        {
            m_OnFormDisplay = OnFormDisplay;
        }

        public FormRunnerEvent OnFormDisplay
        {
            get { return m_OnFormDisplay; }
            set { m_OnFormDisplay = value; }
        }

        public void SetOnFormLastClosed(NoParamEvent OnFormLastClosed)
        {
            this.OnFormLastClosed = OnFormLastClosed;
        }

        public Form GetForm()
        {
            return form;
        }

        public bool GetDisplayFlag()
        {
            return m_bDisplayFlag;
        }

        /// <summary>
        /// A runner still in New is only marked Cancelled, and one already Closing or Cancelled is
        /// left as is. From Displayed onward the form gets a marshalled Close. With bWait, the
        /// caller polls every 50 ms at lowered priority until FormState is Closed or later;
        /// Closing, set by the form's Closing event, also ends the wait.
        /// </summary>
        public void Cancel(bool bWait)
        {
            if (FormState <= FormStates.New)
            {
                FormState = FormStates.Cancelled;
                return;
            }
            if (FormState >= FormStates.Closing)
            {
                return;
            }
            if (FormState >= FormStates.Displayed)
            {
                CloseFormInvoker();
            }
            if (bWait && FormState < FormStates.Closed)
            {
                Thread.CurrentThread.Priority = ThreadPriority.BelowNormal;
                while (FormState < FormStates.Closed)
                {
                    Thread.Sleep(50);
                }
                Thread.CurrentThread.Priority = ThreadPriority.Normal;
            }
        }

        /// <summary>
        /// Puts the wait notice on the current form and tells it that it is being left; any error
        /// there is ignored. If that form will be revealed later, its validations are suspended.
        /// Then this form is either reshown from the cache or built new under the wait cursor.
        /// </summary>
        public void DisplayForm()
        {
            FormRunner current = CurrentFormRunner();
            try
            {
                if (current != null && current.form != null && current.form is FormExt)
                {
                    ((FormExt)current.form).DisplayWorkNotice(globalWaitStr);
                    ((FormExt)current.form).OnFormLeaving();
                }
            }
            catch
            {
            }
            if (lastHandler == LastHandler.HideAndShow && current != null && current.form is FormExt)
            {
                ((FormExt)current.form).SuspendValidations();
            }
            m_bDisplayFlag = true;
            if (FormState == FormStates.Cached)
            {
                RedisplayForm();
                return;
            }
            Cursor.Current = Cursors.WaitCursor;
            DisplayNewForm();
            Cursor.Current = Cursors.Default;
        }

        /// <summary>
        /// The reshow path for a cached runner: reuse and display hooks run before Show and
        /// FormLock after it. FormNowLoaded then pushes the layer and handles the previous one, as
        /// for a new form.
        /// </summary>
        private void RedisplayForm()
        {
            if (form is IFormReusable)
            {
                ((IFormReusable)form).FormRedisplayed();
            }
            if (m_OnFormDisplay != null)
            {
                m_OnFormDisplay(this);
            }
            if (form is FormExt)
            {
                ((FormExt)form).ClearValidations();
                ((FormExt)form).HideWorkNotice();
                ((FormExt)form).FormResetUnlock();
            }
            if (form is IFormPreDisplay)
            {
                ((IFormPreDisplay)form).PreDisplay();
            }
            if (!form.Enabled)
            {
                form.Enabled = true;
            }
            form.BringToFront();
            form.Show();
            if (form is FormExt)
            {
                ((FormExt)form).FormLock();
            }
            FormNowLoaded();
            form.Focus();
        }

        private void DisplayNewFormHandler(object sender, EventArgs e)
        {
            DisplayNewForm();
        }

        /// <summary>
        /// Forms are created on the main thread. From any other thread the call is re-sent through
        /// the top form's Invoke and this call returns. The very first call, made while threadMain
        /// is still null, runs here and makes its thread the main thread.
        /// </summary>
        private void DisplayNewForm()
        {
            if (threadMain != null && !threadMain.Equals(Thread.CurrentThread))
            {
                CurrentFormRunner().InvokeMethod(new EventHandler(DisplayNewFormHandler));
                return;
            }
            CreateNewForm();
            form.BringToFront();
            form.Show();
            FormNowLoaded();
            form.Focus();
        }

        /// <summary>
        /// Builds the form under both this runner's lock and GlobalLock, moving FormState from
        /// Loading to Loaded and linking a FormExt back to this runner. The display callback and
        /// PreDisplay run after GlobalLock is released, and the Closing and Closed handlers are
        /// attached last.
        /// </summary>
        private void CreateNewForm()
        {
            if (threadMain == null)
            {
                threadMain = Thread.CurrentThread;
            }
            threadForm = Thread.CurrentThread;
            lock (this)
            {
                FormState = FormStates.Loading;
                lock (GlobalLock)
                {
                    ConstructorInfo constructor = typeForm.GetConstructors()[0];
                    form = null;
                    // A constructor that throws passes its exception on to the caller. Only the
                    // first public constructor is used, and it must take no parameters.
                    form = (Form)constructor.Invoke(null);
                    // The device makes a form's handle as it is built; so here, or a transaction
                    // answered before Show would run its response off this thread.
                    IntPtr handle = form.Handle;
                    if (form is FormExt)
                    {
                        ((FormExt)form).frmRunner = this;
                        ((FormExt)form).AfterLoad();
                    }
                    // Created here, on the form's thread; onFormClosingRunner uses it to retry a
                    // deferred close.
                    TimerCloser = new System.Windows.Forms.Timer();
                    TimerCloser.Tick += new EventHandler(TimerCloser_Tick);
                }
                FormState = FormStates.Loaded;
            }
            if (m_OnFormDisplay != null)
            {
                m_OnFormDisplay(this);
            }
            if (form is IFormPreDisplay)
            {
                ((IFormPreDisplay)form).PreDisplay();
            }
            lock (this)
            {
                form.Closing += new CancelEventHandler(onFormClosingRunner);
                form.Closed += new EventHandler(onFormDestroyed);
            }
        }

        /// <summary>
        /// Runs on the form's Closed event. It marks the runner Closed, which ends a waiting
        /// Cancel, and fires the last-closed callback under the lock. Then a FormExt cleans up and
        /// the close timer is disposed.
        /// </summary>
        private void onFormDestroyed(object sender, EventArgs e)
        {
            lock (this)
            {
                FormState = FormStates.Closed;
                if (OnFormLastClosed != null)
                {
                    OnFormLastClosed();
                }
            }
            if (form is FormExt)
            {
                ((FormExt)form).AfterDestroy();
            }
            if (TimerCloser != null)
            {
                TimerCloser.Dispose();
                TimerCloser = null;
            }
        }

        /// <summary>
        /// Builds the toolbar for an IToolbar form through the static builder and attaches menuMain
        /// to an IMenu form.
        /// </summary>
        public void showFooter(FormExt frm)
        {
            if (frm is IToolbar)
            {
                toolbarBuilder.CreateToolbar(this);
            }
            if (frm is IMenu)
            {
                frm.Menu = menuMain;
            }
        }

        /// <summary>
        /// Pushes this layer, builds the menu and marks the form Displayed, then handles the
        /// previous layer according to lastHandler. HideAndShow remembers and hides the previous
        /// layer. Close moves the previous runner's last-closed callback here; if that runner was
        /// itself a HideAndShow layer, its hidden layer and handler move here too. Example: A is
        /// hidden under B; C replaces B with Close; C now holds A under HideAndShow, and B is
        /// closed or cached.
        /// </summary>
        private void FormNowLoaded()
        {
            FormRunner previous = PushCurrentFormLayer();
            if (form is IMenu)
            {
                menuBuilder.CreateMenu(this);
            }
            FormState = FormStates.Displayed;
            if (previous != null)
            {
                if (lastHandler == LastHandler.HideAndShow)
                {
                    formRunnerLast = previous;
                    previous.HideFormInvoker();
                }
                else if (lastHandler == LastHandler.Close)
                {
                    lock (this)
                    {
                        lock (previous)
                        {
                            OnFormLastClosed = previous.OnFormLastClosed;
                            previous.OnFormLastClosed = null;
                            if (previous.lastHandler != LastHandler.Close)
                            {
                                formRunnerLast = previous.formRunnerLast;
                                lastHandler = LastHandler.HideAndShow;
                                previous.formRunnerLast = null;
                                previous.lastHandler = LastHandler.Close;
                            }
                            previous.CloseOrCache();
                        }
                    }
                }
            }
            if (form is FormExt)
            {
                ((FormExt)form).TriggerAfterDisplay();
                // Barcode forms leave the receiver running; any other FormExt stops it when shown.
                if (form is IBarcodeForm)
                {
                    return;
                }
                BarcodeReceiver.Stop();
            }
        }

        /// <summary>
        /// The layer is popped first in every case. While logged in, a HideAndShow form with a
        /// hidden layer cancels its own close and starts RevealLastForm on a new thread. That
        /// thread reveals the layer and then closes or caches this form. In a wait loop, the close
        /// is cancelled, the form hidden and Close retried every 100 ms. Otherwise the runner
        /// becomes Closing.
        /// </summary>
        private void onFormClosingRunner(object sender, CancelEventArgs e)
        {
            PopCurrentFormLayer();
            if (Session.SessionState != SessionStates.LoggedOut && formRunnerLast != null && lastHandler == LastHandler.HideAndShow)
            {
                Thread revealer = new Thread(new ThreadStart(RevealLastForm));
                revealer.Start();
                e.Cancel = true;
                return;
            }
            if (bInWaitLoop)
            {
                form.Hide();
                TimerCloser.Interval = 100;
                TimerCloser.Enabled = true;
                e.Cancel = true;
                return;
            }
            FormState = FormStates.Closing;
        }

        /// <summary>
        /// While the wait loop is still on, the tick only resets the thread priority and the timer
        /// fires again. Once the loop ends, the timer stops and Close goes back through
        /// onFormClosingRunner.
        /// </summary>
        private void TimerCloser_Tick(object sender, EventArgs e)
        {
            if (bInWaitLoop)
            {
                Thread.CurrentThread.Priority = ThreadPriority.Normal;
                return;
            }
            TimerCloser.Enabled = false;
            form.Close();
        }

        /// <summary>
        /// Revealing and clearing formRunnerLast happen under the lock, so only one caller reveals.
        /// Clearing it also lets the following CloseOrCache close the form without being cancelled
        /// again.
        /// </summary>
        private void RevealLastForm()
        {
            bool revealed = false;
            lock (this)
            {
                if (formRunnerLast != null)
                {
                    formRunnerLast.RevealFormInvoker();
                    formRunnerLast = null;
                    revealed = true;
                }
            }
            if (revealed)
            {
                CloseOrCache();
            }
        }

        /// <summary>
        /// On the form's own thread the handler is called directly. Elsewhere, Form.Invoke runs it
        /// on that thread and blocks until it finishes. Control.Invoke passes the control as sender
        /// to an EventHandler, so the handlers below can cast sender to Form either way. A form
        /// that is already disposed, or whose handle is gone, is skipped silently.
        /// </summary>
        public void InvokeMethod(EventHandler handler)
        {
            if (threadForm.Equals(Thread.CurrentThread))
            {
                handler(form, null);
                return;
            }
            try
            {
                form.Invoke(handler);
            }
            catch (ObjectDisposedException)
            {
            }
            catch (InvalidOperationException) when (form.IsDisposed || !form.IsHandleCreated)
            {
                // Mono's answer for a form whose handle is already gone.
            }
        }

        /// <summary>
        /// Each Invoker and Handler pair below runs one action on this runner's form through
        /// InvokeMethod.
        /// </summary>
        private void CloseFormInvoker()
        {
            InvokeMethod(new EventHandler(CloseFormHandler));
        }

        private void CloseFormHandler(object sender, EventArgs e)
        {
            ((Form)sender).Close();
        }

        private void HideFormInvoker()
        {
            InvokeMethod(new EventHandler(HideFormHandler));
        }

        private void HideFormHandler(object sender, EventArgs e)
        {
            ((Form)sender).Hide();
        }

        private void ShowFormInvoker()
        {
            InvokeMethod(new EventHandler(ShowFormHandler));
        }

        private void ShowFormHandler(object sender, EventArgs e)
        {
            ((Form)sender).Show();
        }

        private void RevealFormInvoker()
        {
            InvokeMethod(new EventHandler(RevealFormHandler));
        }

        /// <summary>
        /// Runs on the runner being brought back, with sender as its own form. It calls the reveal
        /// hook, applies assignment text stored while hidden, and resumes the validations that
        /// DisplayForm suspended. It then clears the work notice and re-enables and shows the form.
        /// </summary>
        private void RevealFormHandler(object sender, EventArgs e)
        {
            if (sender is IFormReveal)
            {
                ((IFormReveal)sender).FormReveal();
            }
            if (blnCurrentIsDirty)
            {
                blnCurrentIsDirty = false;
                if (menuAssignment != null)
                {
                    menuAssignment.Text = AssignmentText;
                }
                if (form is IMenuUsesAssignment)
                {
                    ((IMenuUsesAssignment)form).AssignmentChanged();
                }
            }
            if (sender is FormExt)
            {
                ((FormExt)sender).ResumeValidations();
            }
            if (form is FormExt)
            {
                ((FormExt)form).FormResetUnlock();
                ((FormExt)form).HideWorkNotice();
            }
            if (!((Form)sender).Enabled)
            {
                ((Form)sender).Enabled = true;
            }
            ((Form)sender).Show();
        }

        private void BringToFrontInvoker()
        {
            InvokeMethod(new EventHandler(BringToFrontHandler));
        }

        private void BringToFrontHandler(object sender, EventArgs e)
        {
            ((Form)sender).BringToFront();
        }

        public static void MessageBoxInCurrent(string strTitle, string strMessage)
        {
            MessageBoxInCurrent(strTitle, strMessage, MessageBoxIcon.None, MessageBoxButtons.OK);
        }

        /// <summary>
        /// Shows a modal box on the top form's thread. Unless the caller is already on that thread,
        /// it blocks in Invoke until the box is dismissed.
        /// </summary>
        public static void MessageBoxInCurrent(string strTitle, string strMessage, MessageBoxIcon icon, MessageBoxButtons buttons)
        {
            MessageInfo info = new MessageInfo(strTitle, strMessage, icon, buttons);
            FormRunner current = CurrentFormRunner();
            current.InvokeMethod(new EventHandler(info.Invoke));
        }

        /// <summary>
        /// Carries the message box arguments across Invoke, since the EventHandler signature has no
        /// room for them.
        /// </summary>
        private class MessageInfo
        {
            private string strTitle;
            private string strMessage;
            private MessageBoxIcon icon;
            private MessageBoxButtons buttons;

            public MessageInfo(string strTitle, string strMessage, MessageBoxIcon icon, MessageBoxButtons buttons)
            {
                this.strTitle = strTitle;
                this.strMessage = strMessage;
                this.icon = icon;
                this.buttons = buttons;
            }

            public void Invoke(object sender, EventArgs e)
            {
                DialogResult result = MessageBox.Show(strMessage, strTitle, buttons, icon, MessageBoxDefaultButton.Button1);
                // Answering Yes to a box whose title matches the print trigger's error title sets
                // that trigger's suppress flag.
                if (result == DialogResult.Yes && Helper.PrintMgrTrigger.triggerErrorTitle == strTitle)
                {
                    Helper.PrintMgrTrigger.suppressTriggerError = true;
                }
            }
        }

        /// <summary>
        /// The order matters, because Cancel, GetFormRunner and the close wait compare with &lt;
        /// and &gt;=. Closed sits below Closing, so a Closed runner counts as Displayed or later
        /// but not as Closing or later.
        /// </summary>
        public enum FormStates : int
        {
            New = 0,
            PreLoading = 1,
            Loading = 2,
            Loaded = 3,
            Displayed = 4,
            Cached = 5,
            Closed = 6,
            Closing = 7,
            Cancelled = 8,
        }

        public enum LastHandler : int
        {
            Close = 0,
            HideAndShow = 1,
        }
    }
}
