/*
 * Keeps one shared FormConnector, built by the static constructor and returned by GetInstance,
 * that can be used across remoting boundaries and holds the application passed to SetIApplication.
 */
using System;
using Elledex.Contracts;

namespace Elledex.Forms
{
    public sealed partial class FormConnector : MarshalByRefObject, IFormConnector
    {
        private static readonly FormConnector _FormConnector;
        /// <summary>
        /// Stays null until SetIApplication is called.
        /// </summary>
        private IApplication _app;
        private MasterDataForm _mdbForm;

        static FormConnector()
        {
            _FormConnector = new FormConnector();
        }

        /// <summary>
        /// Private, so callers can only obtain the shared instance.
        /// </summary>
        private FormConnector()
        {
        }

        // Returning null gives the remoted instance an unlimited lifetime
        public override object InitializeLifetimeService()
        {
            return null;
        }

        public void SetIApplication(IApplication elledexApp)
        {
            _app = elledexApp;
        }

        public static FormConnector GetInstance()
        {
            return _FormConnector;
        }
    }
}
