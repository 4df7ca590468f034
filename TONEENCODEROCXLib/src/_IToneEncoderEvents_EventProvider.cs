/*
 * Connects .NET event handlers to a COM object's events through the COM connection point
 * mechanism. The constructor only stores the object as a connection point container. The first
 * added handler calls Init, which asks the container for the event interface's connection point.
 * Each add creates its own sink helper, registers it with Advise and stores the cookie. Each
 * remove finds the matching helper and calls Unadvise, and removing the last helper releases the
 * connection point so a later add calls Init again.
 */
using System;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Collections;

namespace TONEENCODEROCXLib
{ 
	/// <summary>
	///Wrapper class that implements the explicit connection points interfaces for the events from CoToneEncoder.  
	/// </summary>
	internal sealed partial class _IToneEncoderEvents_EventProvider: _IToneEncoderEvents_Event , IDisposable
	{
		/// <summary>
		/// Kept for the object's lifetime so Init can look up the connection point again after the
		/// last handler has been removed and the connection released.
		/// </summary>
		IConnectionPointContainer m_ConnectionPointContainer; 
		/// <summary>
		/// Holds one sink helper per added handler, for both events. It stays null until Init runs
		/// and is set back to null when the last helper is removed.
		/// </summary>
		ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// Null means no connection is active, and the add methods test this to decide whether to
		/// call Init.
		/// </summary>
		IConnectionPoint m_ConnectionPoint; 
		private void Init()
		{
			
			IConnectionPoint cp = null;
			// Interface id of the event interface; the container is asked for the connection point
			// of this interface only.
			Guid iidConnectionGuid = new Guid(new byte[] { 0x05, 0x88, 0xA4, 0xDF, 0x92, 0xF7, 0xE1, 0x42, 0xA4, 0x05, 0x09, 0x1C, 0x68, 0xE5, 0x21, 0x4F} );
			m_ConnectionPointContainer.FindConnectionPoint(ref iidConnectionGuid, out cp);
			m_ConnectionPoint = cp;
			m_aEventSinkHelpers = new ArrayList();  
		}
		public _IToneEncoderEvents_EventProvider(Object objectWithEvents)
		{
			// The cast throws if the object has no connection points. No COM connection is made
			// until the first handler is added.
			m_ConnectionPointContainer = (IConnectionPointContainer)objectWithEvents; 
		}
		public void add_OnDebug(_IToneEncoderEvents_OnDebugEventHandler _IToneEncoderEvents_onDebugEventHandler)
		{
			// Locking on this instance keeps lazy Init, Advise and the list update together when
			// adds and removes run on several threads.
			lock(this)
			{
				if (null == m_ConnectionPoint)
					this.Init();
				// Every call advises a new sink, so adding the same delegate twice makes two
				// connections, and the handler runs twice per event.
				_IToneEncoderEvents_SinkHelper helper = new _IToneEncoderEvents_SinkHelper(); 				
				int cookie = 0; 
				m_ConnectionPoint.Advise(helper,out cookie); 
				// Each sink keeps its own cookie so remove can Unadvise just that sink.
				helper.m_dwCookie = cookie;
				helper.m_OnDebugDelegate = _IToneEncoderEvents_onDebugEventHandler;				
				m_aEventSinkHelpers.Add(helper);								
			}
		}
		public void remove_OnDebug(_IToneEncoderEvents_OnDebugEventHandler _IToneEncoderEvents_onDebugEventHandler)
		{
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int helperCount = m_aEventSinkHelpers.Count;
                    for (int x = 0; x < helperCount; x++)
                    {
                        _IToneEncoderEvents_SinkHelper helper = (_IToneEncoderEvents_SinkHelper)m_aEventSinkHelpers[x];
                        //find the sink delegate in our list of sink helpers
                        if (null != helper.m_OnDebugDelegate && true == helper.m_OnDebugDelegate.Equals(_IToneEncoderEvents_onDebugEventHandler))
                        {
                            // Only the first matching helper is removed, and the loop breaks at
                            // once, so the count read before RemoveAt is never used to index past
                            // the end.
                            m_aEventSinkHelpers.RemoveAt(x); //remove this helper
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie); //unadvise this delegate
                            // With two handlers added, removing one leaves a count of 2 and the
                            // connection stays. Removing the other sees 1, which releases the
                            // connection point.
                            if (helperCount == 1) //if this is the last sink, the helper count would be 1, cleanup the connections since no one is listening
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
		}
		/// <summary>
		/// Same steps as add_OnDebug. OnComplete sinks share the list with OnDebug sinks.
		/// </summary>
		public void add_OnComplete(_IToneEncoderEvents_OnCompleteEventHandler _IToneEncoderEvents_onCompleteEventHandler)
		{
			lock(this)
			{
				if (null == m_ConnectionPoint)
					this.Init();
				_IToneEncoderEvents_SinkHelper helper = new _IToneEncoderEvents_SinkHelper(); 				
				int cookie = 0; 
				m_ConnectionPoint.Advise(helper,out cookie); 
				helper.m_dwCookie = cookie;
				helper.m_OnCompleteDelegate = _IToneEncoderEvents_onCompleteEventHandler;				
				m_aEventSinkHelpers.Add(helper);								
			}
		}
		public void remove_OnComplete(_IToneEncoderEvents_OnCompleteEventHandler _IToneEncoderEvents_onCompleteEventHandler)
		{
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int helperCount = m_aEventSinkHelpers.Count;
                    for (int x = 0; x < helperCount; x++)
                    {
                        _IToneEncoderEvents_SinkHelper helper = (_IToneEncoderEvents_SinkHelper)m_aEventSinkHelpers[x];
                        //find the sink delegate in our list of sink helpers
                        if (null != helper.m_OnCompleteDelegate && true == helper.m_OnCompleteDelegate.Equals(_IToneEncoderEvents_onCompleteEventHandler))
                        {
                            m_aEventSinkHelpers.RemoveAt(x); //remove this helper
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie); //unadvise this delegate
                            // The count includes helpers for both events, so the connection is
                            // released only when no helper of either kind remains.
                            if (helperCount == 1) //if this is the last sink, the helper count would be 1, cleanup the connections since no one is listening
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
		}

		public void Dispose()
		{
			// Runs Finalize on this instance through reflection, then tells the collector not to
			// finalize the object again.
			typeof(object).GetMethod("Finalize", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(this, null);
			GC.SuppressFinalize(this);
		}


	}
}
