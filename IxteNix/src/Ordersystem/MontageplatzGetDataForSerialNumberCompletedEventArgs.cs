/*
 * Carries the outcome of an asynchronous serial-number lookup for a Montageplatz. The reply sits
 * as the first element of an object array, and the AsyncCompletedEventArgs base keeps the error,
 * the cancel flag and the caller's state.
 */
namespace IxteNix.Ordersystem {
    /// <remarks/>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class MontageplatzGetDataForSerialNumberCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {
        private object[] results;
        
        internal MontageplatzGetDataForSerialNumberCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public IxteNix.Ordersystem.MontageplatzProcessData Result {
            get {
                // Throws when the call failed or was cancelled, so the cast below is only reached
                // after a successful call.
                this.RaiseExceptionIfNecessary();
                return ((IxteNix.Ordersystem.MontageplatzProcessData)(this.results[0]));
            }
        }
    }
}
