// STAND-IN for the ActiveX host, System.Windows.Forms.AxHost, which Mono does not implement
// (CreateHandle throws NotSupportedException, Visible NotImplementedException). It is compiled
// into 005 as AxSIPActiveXLib.AxHost: inside namespace AxSIPActiveXLib that name is found before
// the file's `using AxHost = System.Windows.Forms.AxHost`, so AxSIPClientCtl derives from it.
// It creates the control from its CLSID (the class of that Guid in an assembly the wrapper
// references), attaches it at EndInit or when the handle is created, and hands the control's
// events to the thread that created the form.
using System;
using System.ComponentModel;
using System.Reflection;
using System.Runtime.InteropServices.ComTypes;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using System.Threading;
using System.Windows.Forms;

namespace AxSIPActiveXLib
{
    public class AxHost : Control, ISupportInitialize
    {
        readonly Guid clsid;
        object ocx;

        protected AxHost(string clsid)
        {
            this.clsid = new Guid(clsid);
        }

        /// <summary>Kept for the designer; the stand-in control has no persisted state.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public System.Windows.Forms.AxHost.State OcxState { get; set; }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
            Attach();
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            Attach();
            base.OnHandleCreated(e);
        }

        /// <summary>
        /// Creates the control once, then lets the wrapper take its interfaces and sink its events.
        /// </summary>
        void Attach()
        {
            if (ocx != null)
                return;
            if (!(SynchronizationContext.Current is WindowsFormsSynchronizationContext))
                SynchronizationContext.SetSynchronizationContext(new WindowsFormsSynchronizationContext());
            foreach (AssemblyName name in GetType().Assembly.GetReferencedAssemblies())
                foreach (Type type in Assembly.Load(name).GetExportedTypes())
                    if (type.IsClass && type.GUID == clsid)
                        ocx = Activator.CreateInstance(type);
            if (ocx == null)
                throw new InvalidOperationException("No control of class " + clsid.ToString("B") + " is found");
            AttachInterfaces();
            CreateSink();
        }

        protected object GetOcx()
        {
            return ocx;
        }

        protected virtual void AttachInterfaces()
        {
        }

        protected virtual void CreateSink()
        {
        }

        protected virtual void DetachSink()
        {
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && ocx != null)
                DetachSink();
            base.Dispose(disposing);
        }

        [AttributeUsage(AttributeTargets.Class, Inherited = false)]
        public sealed class ClsidAttribute : Attribute
        {
            public ClsidAttribute(string clsid)
            {
                Value = clsid;
            }

            public string Value { get; private set; }
        }

        public enum ActiveXInvokeKind
        {
            MethodInvoke,
            PropertyGet,
            PropertySet
        }

        public class InvalidActiveXStateException : Exception
        {
            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
                : base(name + " (" + kind + ") needs the ActiveX control, which is not created yet")
            {
            }
        }

        /// <summary>
        /// Advises a sink at the source's connection point for the event interface. The sink is
        /// called on the thread that made the cookie, through its synchronization context.
        /// </summary>
        public class ConnectionPointCookie
        {
            readonly IConnectionPoint connectionPoint;
            readonly int cookie;

            public ConnectionPointCookie(object source, object sink, Type eventInterface)
            {
                Guid iid = eventInterface.GUID;
                ((IConnectionPointContainer)source).FindConnectionPoint(ref iid, out connectionPoint);
                connectionPoint.Advise(new ThreadSink(sink, eventInterface).GetTransparentProxy(), out cookie);
            }

            public void Disconnect()
            {
                connectionPoint.Unadvise(cookie);
            }
        }

        /// <summary>Posts each call of the event interface to the sink's thread.</summary>
        sealed class ThreadSink : RealProxy
        {
            readonly object sink;
            readonly SynchronizationContext context = SynchronizationContext.Current;

            public ThreadSink(object sink, Type eventInterface) : base(eventInterface)
            {
                this.sink = sink;
            }

            public override IMessage Invoke(IMessage message)
            {
                var call = (IMethodCallMessage)message;
                object[] args = call.Args;
                if (context == null)
                    call.MethodBase.Invoke(sink, args);
                else
                    context.Post(_ => call.MethodBase.Invoke(sink, args), null);
                return new ReturnMessage(null, args, args.Length, call.LogicalCallContext, call);
            }
        }
    }
}
