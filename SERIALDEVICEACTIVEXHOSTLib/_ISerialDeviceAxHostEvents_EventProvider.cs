/*
 * Lets .NET code subscribe to five COM events (Connected, Disconnected, CapturedImage,
 * CanceledCapture and MarkedFingerMissing) on an object that acts as a COM connection point
 * container. The constructor only stores the container, and the first add_ call runs Init to look
 * up the connection point and create the helper list. Each add_ call creates its own sink helper,
 * registers it with Advise, and keeps the returned cookie. The matching remove_ call finds that
 * helper by delegate equality and unregisters it with Unadvise. When the last helper is removed,
 * the connection point is released and the state goes back to uninitialized, so a later add_ runs
 * Init again.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Collections;
namespace SERIALDEVICEACTIVEXHOSTLib
{
	//
	//This class contains the mechanics for providing strongly typed
	//events for the _ISerialDeviceAxHostEvents interface...
	internal sealed partial class _ISerialDeviceAxHostEvents_EventProvider : 
        SERIALDEVICEACTIVEXHOSTLib._ISerialDeviceAxHostEvents_Event, IDisposable
	{
	
        /// <summary>
        /// Set once by the constructor. Init queries it again each time the provider goes back to
        /// the uninitialized state.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// One list shared by all five events, holding one sink helper per subscribed handler. It
		/// is null before the first add_ and after the last remove_, and remove_ methods treat null
		/// as having nothing to remove.
		/// </summary>
		private ArrayList m_aEventSinkHelpers;

		//
		//The connection point this provider is attached to...
		//
		private IConnectionPoint m_ConnectionPoint;
        //
		//Method to fully initialize this instance...
		//
		private void Init()
		{

            // Filled through the out parameter of FindConnectionPoint. It is only copied into the
            // field after the lookup returns, so a failing lookup leaves m_ConnectionPoint null
            // and the next add_ call tries Init again.
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pi_connectionPoint = null;

			//
			//See if the container can provide the connection point...
			//
			Guid guid = new 
				System.Guid(new byte[] { 0xf6, 0x6d, 0xb, 0xf, 0xb5, 0x8, 0x39, 0x46, 0xbb, 0xa4, 0xa9, 0x48, 0xaa, 0xb6, 0x8a, 0x3e });
			// The GUID built above picks which connection point the container hands back. Every
			// event in this class goes through that single connection point.
			m_ConnectionPointContainer.FindConnectionPoint(ref guid, out pi_connectionPoint);

			//
			//Hook up the connection point...
			//
			this.m_ConnectionPoint = pi_connectionPoint;

			//
			//Init the delegate array...
			//	
			this.m_aEventSinkHelpers = new ArrayList();
		} 
        
		//
		//Method to add an event sink for the event...
		// 
		public void add_Connected(SERIALDEVICEACTIVEXHOSTLib._ISerialDeviceAxHostEvents_ConnectedEventHandler new_Connected)
		{
    	    // Locking the instance keeps add_ and remove_ calls from interleaving, so Init, Advise
    	    // and the list update happen as one step.
    	    lock (this)
			{
                // A null connection point means the provider has never been initialized or was
                // torn down by the last removal. Either way, Init builds a fresh connection point
                // and a new empty list.
                if (m_ConnectionPoint == null) Init();

				// Each handler gets its own helper and its own Advise call, so three Connected
				// handlers create three separate connections, each with its own cookie.
				_ISerialDeviceAxHostEvents_SinkHelper _ISerialDeviceAxHostEvents_SinkHelper = new 
					_ISerialDeviceAxHostEvents_SinkHelper();
	
				int cookie;
                // The connection point returns a cookie that identifies this registration. It is
                // the only value Unadvise accepts later.
                m_ConnectionPoint.Advise(_ISerialDeviceAxHostEvents_SinkHelper, out cookie);

				// The cookie is stored on the helper so remove_Connected can unregister exactly
				// this registration.
				_ISerialDeviceAxHostEvents_SinkHelper.m_dwCookie = cookie;
				_ISerialDeviceAxHostEvents_SinkHelper.m_ConnectedDelegate = 
					new_Connected;

				// The helper joins the shared list only after Advise has succeeded. If Advise
				// throws, nothing is added to the list.
				m_aEventSinkHelpers.Add(_ISerialDeviceAxHostEvents_SinkHelper);
			}
		}

        //
		//Method to remove an event sink for the event...
		// 
		public void remove_Connected
			(SERIALDEVICEACTIVEXHOSTLib._ISerialDeviceAxHostEvents_ConnectedEventHandler 
			new_Connected)
		{
    	    // Uses the same lock as the add_ methods, so a removal cannot run while Init or Advise
    	    // is in progress.
    	    lock (this)
		    {
                // Removing before any add_, or after the final removal has nulled the list, does
                // nothing.
                if (m_aEventSinkHelpers != null)
                {
                    // The count is taken before anything is removed. The teardown check below
                    // depends on this value from before the removal.
                    int count = m_aEventSinkHelpers.Count;

                    for (int i = 0; i < count; i++)
                    {
						_ISerialDeviceAxHostEvents_SinkHelper _ISerialDeviceAxHostEvents_SinkHelper; 
						_ISerialDeviceAxHostEvents_SinkHelper = 
						(_ISerialDeviceAxHostEvents_SinkHelper)m_aEventSinkHelpers[i];

						// A helper holds only the delegate for the event it was created for, and
						// its other delegate fields stay null. The null test skips helpers that
						// belong to other events. Equals matches a delegate with the same target
						// and method.
						if (_ISerialDeviceAxHostEvents_SinkHelper.m_ConnectedDelegate != null && 
							_ISerialDeviceAxHostEvents_SinkHelper.m_ConnectedDelegate.Equals(new_Connected))
						{
							// Only the first match is removed, and the break below ends the
							// search. If the same handler was added twice, it must be removed
							// twice.
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(
						        _ISerialDeviceAxHostEvents_SinkHelper.m_dwCookie);
                            // A count of 1 means this was the only helper for any of the five
                            // events. Example: with one Connected and one Disconnected handler,
                            // count is 2, so removing Connected keeps the connection point alive.
                            // Removing Disconnected afterwards sees count 1 and tears everything
                            // down.
                            if (count == 1)
                            {
                                // Releases the runtime callable wrapper of the connection point.
                                // The two fields are then nulled so the next add_ call runs Init
                                // again instead of using a released object.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							    m_ConnectionPoint = null;
							    m_aEventSinkHelpers = null;
                            }
							// Leaving the loop right after RemoveAt matters. The list has shrunk,
							// so continuing with the old count as the bound would index past its
							// end.
							break;
                        }
                    }
				}
			}
		}

        //
		//Method to add an event sink for the event...
		// 
		public void add_Disconnected(SERIALDEVICEACTIVEXHOSTLib._ISerialDeviceAxHostEvents_DisconnectedEventHandler new_Disconnected)
		{
    	    lock (this)
			{
                // Same lazy initialization as add_Connected. Whichever event is subscribed first,
                // it creates the shared connection point.
                if (m_ConnectionPoint == null) Init();

				_ISerialDeviceAxHostEvents_SinkHelper _ISerialDeviceAxHostEvents_SinkHelper = new 
					_ISerialDeviceAxHostEvents_SinkHelper();
	
				int cookie;
                m_ConnectionPoint.Advise(_ISerialDeviceAxHostEvents_SinkHelper, out cookie);

				_ISerialDeviceAxHostEvents_SinkHelper.m_dwCookie = cookie;
				// Only the Disconnected field is set. That is how remove_Disconnected later tells
				// this helper apart from helpers for other events in the shared list.
				_ISerialDeviceAxHostEvents_SinkHelper.m_DisconnectedDelegate = 
					new_Disconnected;

				m_aEventSinkHelpers.Add(_ISerialDeviceAxHostEvents_SinkHelper);
			}
		}

        //
		//Method to remove an event sink for the event...
		// 
		public void remove_Disconnected
			(SERIALDEVICEACTIVEXHOSTLib._ISerialDeviceAxHostEvents_DisconnectedEventHandler 
			new_Disconnected)
		{
    	    lock (this)
		    {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;

                    for (int i = 0; i < count; i++)
                    {
						_ISerialDeviceAxHostEvents_SinkHelper _ISerialDeviceAxHostEvents_SinkHelper; 
						_ISerialDeviceAxHostEvents_SinkHelper = 
						(_ISerialDeviceAxHostEvents_SinkHelper)m_aEventSinkHelpers[i];

						// Helpers for other events have a null Disconnected field and are skipped.
						if (_ISerialDeviceAxHostEvents_SinkHelper.m_DisconnectedDelegate != null && 
							_ISerialDeviceAxHostEvents_SinkHelper.m_DisconnectedDelegate.Equals(new_Disconnected))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(
						        _ISerialDeviceAxHostEvents_SinkHelper.m_dwCookie);
                            // The count covers helpers for all events, not just Disconnected, so
                            // the connection point survives while any other handler remains.
                            if (count == 1)
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							    m_ConnectionPoint = null;
							    m_aEventSinkHelpers = null;
                            }
							break;
                        }
                    }
				}
			}
		}

        //
		//Method to add an event sink for the event...
		// 
		public void add_CapturedImage(SERIALDEVICEACTIVEXHOSTLib._ISerialDeviceAxHostEvents_CapturedImageEventHandler new_CapturedImage)
		{
    	    lock (this)
			{
                if (m_ConnectionPoint == null) Init();

				_ISerialDeviceAxHostEvents_SinkHelper _ISerialDeviceAxHostEvents_SinkHelper = new 
					_ISerialDeviceAxHostEvents_SinkHelper();
	
				int cookie;
                m_ConnectionPoint.Advise(_ISerialDeviceAxHostEvents_SinkHelper, out cookie);

				_ISerialDeviceAxHostEvents_SinkHelper.m_dwCookie = cookie;
				// The helper created here handles only CapturedImage, and its cookie is stored
				// with it so remove_CapturedImage can Unadvise it.
				_ISerialDeviceAxHostEvents_SinkHelper.m_CapturedImageDelegate = 
					new_CapturedImage;

				m_aEventSinkHelpers.Add(_ISerialDeviceAxHostEvents_SinkHelper);
			}
		}

        //
		//Method to remove an event sink for the event...
		// 
		public void remove_CapturedImage
			(SERIALDEVICEACTIVEXHOSTLib._ISerialDeviceAxHostEvents_CapturedImageEventHandler 
			new_CapturedImage)
		{
    	    lock (this)
		    {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;

                    for (int i = 0; i < count; i++)
                    {
						_ISerialDeviceAxHostEvents_SinkHelper _ISerialDeviceAxHostEvents_SinkHelper; 
						_ISerialDeviceAxHostEvents_SinkHelper = 
						(_ISerialDeviceAxHostEvents_SinkHelper)m_aEventSinkHelpers[i];

						// Finds the first helper whose CapturedImage delegate equals the one
						// passed in. If nothing matches, the method ends without changing
						// anything.
						if (_ISerialDeviceAxHostEvents_SinkHelper.m_CapturedImageDelegate != null && 
							_ISerialDeviceAxHostEvents_SinkHelper.m_CapturedImageDelegate.Equals(new_CapturedImage))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(
						        _ISerialDeviceAxHostEvents_SinkHelper.m_dwCookie);
                            if (count == 1)
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							    m_ConnectionPoint = null;
							    m_aEventSinkHelpers = null;
                            }
							break;
                        }
                    }
				}
			}
		}

        //
		//Method to add an event sink for the event...
		// 
		public void add_CanceledCapture(SERIALDEVICEACTIVEXHOSTLib._ISerialDeviceAxHostEvents_CanceledCaptureEventHandler new_CanceledCapture)
		{
    	    lock (this)
			{
                if (m_ConnectionPoint == null) Init();

				_ISerialDeviceAxHostEvents_SinkHelper _ISerialDeviceAxHostEvents_SinkHelper = new 
					_ISerialDeviceAxHostEvents_SinkHelper();
	
				int cookie;
                m_ConnectionPoint.Advise(_ISerialDeviceAxHostEvents_SinkHelper, out cookie);

				_ISerialDeviceAxHostEvents_SinkHelper.m_dwCookie = cookie;
				// Only the CanceledCapture delegate is stored on this helper.
				_ISerialDeviceAxHostEvents_SinkHelper.m_CanceledCaptureDelegate = 
					new_CanceledCapture;

				m_aEventSinkHelpers.Add(_ISerialDeviceAxHostEvents_SinkHelper);
			}
		}

        //
		//Method to remove an event sink for the event...
		// 
		public void remove_CanceledCapture
			(SERIALDEVICEACTIVEXHOSTLib._ISerialDeviceAxHostEvents_CanceledCaptureEventHandler 
			new_CanceledCapture)
		{
    	    lock (this)
		    {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;

                    for (int i = 0; i < count; i++)
                    {
						_ISerialDeviceAxHostEvents_SinkHelper _ISerialDeviceAxHostEvents_SinkHelper; 
						_ISerialDeviceAxHostEvents_SinkHelper = 
						(_ISerialDeviceAxHostEvents_SinkHelper)m_aEventSinkHelpers[i];

						if (_ISerialDeviceAxHostEvents_SinkHelper.m_CanceledCaptureDelegate != null && 
							_ISerialDeviceAxHostEvents_SinkHelper.m_CanceledCaptureDelegate.Equals(new_CanceledCapture))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(
						        _ISerialDeviceAxHostEvents_SinkHelper.m_dwCookie);
                            // Teardown happens only when this helper was the last one in the list
                            // for any event.
                            if (count == 1)
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							    m_ConnectionPoint = null;
							    m_aEventSinkHelpers = null;
                            }
							break;
                        }
                    }
				}
			}
		}

        //
		//Method to add an event sink for the event...
		// 
		public void add_MarkedFingerMissing(SERIALDEVICEACTIVEXHOSTLib._ISerialDeviceAxHostEvents_MarkedFingerMissingEventHandler new_MarkedFingerMissing)
		{
    	    lock (this)
			{
                if (m_ConnectionPoint == null) Init();

				_ISerialDeviceAxHostEvents_SinkHelper _ISerialDeviceAxHostEvents_SinkHelper = new 
					_ISerialDeviceAxHostEvents_SinkHelper();
	
				int cookie;
                m_ConnectionPoint.Advise(_ISerialDeviceAxHostEvents_SinkHelper, out cookie);

				_ISerialDeviceAxHostEvents_SinkHelper.m_dwCookie = cookie;
				// The MarkedFingerMissing delegate is stored on its own helper, which has its own
				// cookie.
				_ISerialDeviceAxHostEvents_SinkHelper.m_MarkedFingerMissingDelegate = 
					new_MarkedFingerMissing;

				m_aEventSinkHelpers.Add(_ISerialDeviceAxHostEvents_SinkHelper);
			}
		}

        //
		//Method to remove an event sink for the event...
		// 
		public void remove_MarkedFingerMissing
			(SERIALDEVICEACTIVEXHOSTLib._ISerialDeviceAxHostEvents_MarkedFingerMissingEventHandler 
			new_MarkedFingerMissing)
		{
    	    lock (this)
		    {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;

                    for (int i = 0; i < count; i++)
                    {
						_ISerialDeviceAxHostEvents_SinkHelper _ISerialDeviceAxHostEvents_SinkHelper; 
						_ISerialDeviceAxHostEvents_SinkHelper = 
						(_ISerialDeviceAxHostEvents_SinkHelper)m_aEventSinkHelpers[i];

						if (_ISerialDeviceAxHostEvents_SinkHelper.m_MarkedFingerMissingDelegate != null && 
							_ISerialDeviceAxHostEvents_SinkHelper.m_MarkedFingerMissingDelegate.Equals(new_MarkedFingerMissing))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(
						        _ISerialDeviceAxHostEvents_SinkHelper.m_dwCookie);
                            // When this removal empties the list, the connection point is released
                            // and both fields are reset to null, the same as in the other remove_
                            // methods.
                            if (count == 1)
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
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
        /// The constructor does no COM calls. The connection point is looked up only when the first
        /// handler is added.
        /// </summary>
        public _ISerialDeviceAxHostEvents_EventProvider(object container)
        {
            // A container that does not implement IConnectionPointContainer makes this cast throw
            // InvalidCastException at construction.
            this.m_ConnectionPointContainer = (IConnectionPointContainer)container;
        }
        public void Dispose()
        {
            // Runs the Finalize teardown directly on the calling thread.
            this.Finalize();
            // Since teardown has already run, finalization is suppressed so the garbage collector
            // does not run it a second time.
            GC.SuppressFinalize(this);
        }
    }
}
