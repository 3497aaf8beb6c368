// Stand-in for the CAD's COM event sources (IConnectionPointContainer/IConnectionPoint): one connection point per
// event interface; Advise keeps a sink that implements the interface under a cookie, Raise calls every sink.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace StandIn
{
    public class ConnectionPoint<T> : IConnectionPoint where T : class
    {
        private readonly IConnectionPointContainer m_Container;
        private readonly Dictionary<int, T> m_Sinks = new Dictionary<int, T>();
        private int m_LastCookie;

        internal ConnectionPoint(IConnectionPointContainer container) { m_Container = container; }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            T sink = pUnkSink as T ?? throw new COMException("The sink does not implement " + typeof(T).Name + ".", unchecked((int)0x80040202));
            pdwCookie = ++m_LastCookie;
            m_Sinks.Add(pdwCookie, sink);
        }

        public void Unadvise(int dwCookie)
        {
            if (!m_Sinks.Remove(dwCookie)) throw new COMException("No connection for this cookie.", unchecked((int)0x80040200));
        }

        public void GetConnectionInterface(out Guid pIID) => pIID = typeof(T).GUID;

        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) => ppCPC = m_Container;

        public void EnumConnections(out IEnumConnections ppEnum) => throw new NotImplementedException();

        /// <summary>Calls each sink; a sink's failure goes back to the source as an error result and is ignored, as COM does.</summary>
        internal void Raise(Action<T> call)
        {
            foreach (T sink in m_Sinks.Values.ToArray())
            {
                try { call(sink); } catch { }
            }
        }
    }

    public class ConnectionPoints : IConnectionPointContainer
    {
        private readonly Dictionary<Guid, IConnectionPoint> m_Points = new Dictionary<Guid, IConnectionPoint>();

        /// <summary>Adds the connection point for the event interface T.</summary>
        internal ConnectionPoints Add<T>() where T : class
        {
            m_Points[typeof(T).GUID] = new ConnectionPoint<T>(this);
            return this;
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (!m_Points.TryGetValue(riid, out ppCP)) throw new COMException("No connection point for " + riid, unchecked((int)0x80040200));
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) => throw new NotImplementedException();

        internal void Raise<T>(Action<T> call) where T : class => ((ConnectionPoint<T>)m_Points[typeof(T).GUID]).Raise(call);
    }
}
