/*
 * Console entry point that runs one synchronisation pass and exits, writing any exception that
 * escapes it to the event log.
 */
using Alnovik.BusinessServices;
using System;
using SolveZo.BusinessObjects;
using SolveZo.BusinessServices;

namespace Solvezo.caltenoAppService
{
    static class Program
    {
        static void Main(string[] args)
        {
            // Each run builds a fresh BusinessLogic, so no settings carry over.
            try
            {
                BusinessLogic businessLogic = new BusinessLogic();
                businessLogic.SyncOccasion();
            }
            catch (Exception e)
            {
                LogEvent.AddEventLog("QuavoTro", "Main Error: " + e.Message, "SolveZo", System.Diagnostics.EventLogEntryType.Error);
            }
        }
    }
}
