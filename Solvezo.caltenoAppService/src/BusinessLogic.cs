/*
 * Copies staff time stamps from an HTTP API into visit occasions. SyncOccasion first registers a
 * service provider whose connection string is decrypted, then loads local and global settings into
 * fields, the host list, the API's stamped sessions and the currently logged occasions.
 * GetEventsLogedIn pages through active users, keeps those with a badge and employee record, and
 * turns each of today's time rows into a new VisitOccasion whose Host carries the user's details
 * and API Id as ExternalID. Each API occasion is matched to a host by ExternalID, then by full
 * name and email, and to a known occasion by ExternalID and login time. Matched open occasions get
 * the API logout written, and unmatched ones are saved as new occasions.
 */
using Alnovik.ApplicationFramework;
using Alnovik.BusinessServices;
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Reflection;
using SolveZo.BusinessObjects;
using SolveZo.BusinessServices;
using ServiceManager = SolveZo.BusinessServices.ServiceManager;

namespace Solvezo.caltenoAppService
{
    public class BusinessLogic
    {
        /// <summary>
        /// Holds one API user between the user listing and the time-row calls; every property is
        /// text, and LoginTime and ValidToTime start empty and are overwritten for each time row
        /// before being parsed into dates.
        /// </summary>
        public class Employee
        {
            public string FullName { get; set; }
            public string Email { get; set; }
            public string Address { get; set; }
            public string Postcode { get; set; }
            public string PhoneNumber { get; set; }
            public string CellPhone { get; set; }
            public string ExternalID { get; set; }
            public string CardBadgeId { get; set; }
            public string LoginTime { get; set; }
            public string ValidToTime { get; set; }
        }




        /// <summary>
        /// Filled by SyncOccasion before its matching loop; the branches there read LocationId and
        /// AutoLogoutStaffAtTime from them, so they are only valid after that method has loaded
        /// them.
        /// </summary>
        private SolveZoGlobalSettings _globalSettings;
        private SolveZoLocalSettings _localSettings;
        private string logPath = "";
        public void SyncOccasion()
        {
            // An exception anywhere in the run is caught at the end and written to the event log
            // as an error, ending the sync at that item; saves made before it are not undone by
            // this method.
            try
            {
                writetotext("SyncOccasion Start");
                // CreateProvider runs first so that ServiceManager.CurrentProvider is set before
                // the settings, host and occasion services below execute.
                ProviderInfo prov = ProviderInfo.Load("SolveZo");
                CreateProvider(prov);
                ServiceSession session = new ServiceSession();
                BsLocalSettingsGet localGet = new BsLocalSettingsGet();
                session.ExecuteDataContextService(localGet);
                _localSettings = localGet.Result;
                BsGlobalSettingsGet globalGet = new BsGlobalSettingsGet();
                session.ExecuteDataContextService(globalGet);
                _globalSettings = globalGet.Result;
                Host.List hostList = LoadInternallyHosts();
                VisitOccasion.List externallyLogin = GetEventsLogedIn();
                VisitOccasion.List voList = GetHostVisitOccasionList();
                // A single blank is logged in place of a null list's count.
                string loginCount = " ";
                string voCount = " ";
                if (externallyLogin != null)
                {
                    loginCount = externallyLogin.Count.ToString();
                }
                if (voList != null)
                {
                    voCount = voList.Count.ToString();
                }
                writetotext("externallyLogin Count: " + loginCount + "   voList Count: " + voCount);
                foreach (VisitOccasion ev in externallyLogin)
                {
                    VisitOccasion vo;
                    // First match: the host whose ExternalID equals the API user Id.
                    Host host = hostList.Where(a => a.ExternalID == ev.Host.ExternalID).FirstOrDefault();
                    if (host != null)
                    {
                        // A known occasion for the same Id with the same login time is the same
                        // stamp seen on an earlier run; a different login time is treated as a new
                        // stamp.
                        vo = voList.Where(a => (a.Host.ExternalID == ev.Host.ExternalID && a.LoginTime.Value == ev.LoginTime.Value)).FirstOrDefault();
                        if (vo != null)
                        {
                            vo.Host = host;
                            vo.CheckInSource.FullUserName = "Calteno";
                            // Only an occasion still open locally that the API now shows closed is
                            // updated; one already closed locally, or still open in the API, is
                            // left alone, so repeated runs do not write the same logout again.
                            if (!vo.LogoutTime.HasValue && ev.LogoutTime.HasValue)
                            {
                                writetotext("IF- remove-update");
                                // Removed before and re-added after the update, so voList keeps
                                // one entry for this occasion, carrying the new logout.
                                voList.Remove(vo);
                                vo.LogoutTime.Value = ev.LogoutTime.Value;
                                vo.CheckOutSource.ActionTime.Value = ev.LogoutTime.Value;
                                vo.CheckOutSource.FullUserName = "Calteno";
                                vo.Location.ID.Number = _localSettings.LocationId;
                                // The logout is written through
                                // BsOccasionUpdateLogOutAllOccasionsByHost, built from the updated
                                // occasion with its host, time, user name and location.
                                var updateLogout = new BsOccasionUpdateLogOutAllOccasionsByHost(vo);
                                updateLogout.Execute();
                                voList.Add(vo);
                            }
                        }
                        else
                        {

                            // No known occasion has this login time, so the API occasion is saved
                            // as new under the matched host.
                            ev.Host = host;

                            ev.Location.ID.Number = _localSettings.LocationId;
                            // The occasion is valid until today at the global auto-logout hour and
                            // minute; with AutoLogoutStaffAtTime at 18:30 a run on any day gives
                            // that day at 18:30:00, seconds always zero.
                            ev.ValidToTime.Value = new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, _globalSettings.AutoLogoutStaffAtTime.Hour, _globalSettings.AutoLogoutStaffAtTime.Minute, 0);
                            ev.CheckInSource.FullUserName = "Calteno";
                            // Saved in its own session and then added to voList, so a later API
                            // row with the same Id and login time in this run matches it instead
                            // of being saved twice.
                            var save = new BsOccasionSave(ev, true);
                            var session2 = new ServiceSession();
                            session2.ExecuteService(save);
                            voList.Add(ev);
                        }
                    }
                    else if (hostList.Where(a => a.FullName.Equals(ev.Host.FullName) && a.Email.Equals(ev.Host.Email)).Count() > 0)
                    {
                        Host h = hostList.Where(a => a.FullName.Equals(ev.Host.FullName) && a.Email.Equals(ev.Host.Email)).FirstOrDefault();
                        // A host matched by name and email gets the HR ID only when it has none,
                        // so an existing ExternalID is never overwritten; the columns the import maps
                        // are saved with it (not the picture, which the host list is read without),
                        // so the next run finds the host and its visits by it.
                        if (h.ExternalID == null || h.ExternalID == "")
                        {
                            h.ExternalID = ev.Host.ExternalID;
                            new BsHostRcoImportMappedFieldSave(h).Execute();
                        }
                        vo = voList.Where(a => (a.Host.ExternalID == ev.Host.ExternalID && a.LoginTime.Value == ev.LoginTime.Value)).FirstOrDefault();
                        if (vo != null)
                        {
                            vo.Host = h;
                            vo.CheckInSource.FullUserName = "Calteno";
                            if (!vo.LogoutTime.HasValue && ev.LogoutTime.HasValue)
                            {
                                voList.Remove(vo);
                                vo.LogoutTime.Value = ev.LogoutTime.Value;
                                vo.CheckOutSource.ActionTime.Value = ev.LogoutTime.Value;
                                vo.CheckOutSource.FullUserName = "Calteno";
                                vo.Location.ID.Number = _localSettings.LocationId;

                                // A host without an identity is saved with BsHostSave before the
                                // logout update runs.
                                if (vo.Host.HasIdentity == false)
                                {
                                    hostList.Add(vo.Host);
                                    var saveHost = new BsHostSave(vo.Host);
                                    saveHost.Execute();
                                    hostList.Add(vo.Host);
                                }

                                var updateLogout = new BsOccasionUpdateLogOutAllOccasionsByHost(vo);
                                updateLogout.Execute();
                                voList.Add(vo);
                            }
                        }
                        else
                        {
                            // Same new-occasion path as the first branch, but under the host found
                            // by name and email.
                            ev.Host = h;

                            ev.Location.ID.Number = _localSettings.LocationId;
                            ev.ValidToTime.Value = new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, _globalSettings.AutoLogoutStaffAtTime.Hour, _globalSettings.AutoLogoutStaffAtTime.Minute, 0);
                            ev.CheckInSource.FullUserName = "Calteno";
                            var save = new BsOccasionSave(ev, true);
                            var session2 = new ServiceSession();
                            session2.ExecuteService(save);
                            voList.Add(ev);
                        }
                    }
                    else
                    {

                        // No host matched, so the occasion keeps the Host built from the API user;
                        // adding that host to hostList lets later rows with the same Id in this
                        // run take the first branch.
                        ev.Location.ID.Number = _localSettings.LocationId;
                        ev.ValidToTime.Value = new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, _globalSettings.AutoLogoutStaffAtTime.Hour, _globalSettings.AutoLogoutStaffAtTime.Minute, 0);
                        ev.CheckInSource.FullUserName = "Calteno";
                        var save = new BsOccasionSave(ev, true);
                        var session2 = new ServiceSession();
                        session2.ExecuteService(save);
                        voList.Add(ev);
                        hostList.Add(ev.Host);
                    }
                }


            }
            catch (Exception e) { LogEvent.AddEventLog("QuavoTro", "SyncOccasion : " + e.Message, "SolveZo", EventLogEntryType.Error); }
        }


        /// <summary>
        /// Decrypts the connection string in place on provSets, loads the provider through
        /// ProviderAssemblyLoader and makes it current on ServiceManager; the cast throws if the
        /// loaded object does not implement ISolveZoServiceProvider.
        /// </summary>
        private void CreateProvider(ProviderInfo provSets)
        {

            Crpthlp crp = new Crpthlp();
            provSets.ProviderConnectionString = crp.unpack(provSets.ProviderConnectionString, "CRYPTO_KEY_PLACEHOLDER");
            ProviderAssemblyLoader pl = new ProviderAssemblyLoader();
            ServiceManager.CurrentProvider = (ISolveZoServiceProvider)pl.Load(provSets);

        }
        /// <summary>
        /// Resolves a relative ProviderAssembly against the running assembly's folder and writes
        /// that path back to info, so 'Provider.dll' becomes the file beside this program; the
        /// class is then looked up as the assembly's simple name, a dot and ProviderClass.
        /// </summary>
        public Alnovik.BusinessServices.IServiceProvider Load(ProviderInfo info)
        {
            if (!Path.IsPathRooted(info.ProviderAssembly))
            {
                string appDir = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
                info.ProviderAssembly = Path.Combine(appDir, info.ProviderAssembly);
            }
            // Load the assembly containing the provider implementation
            var asm = Assembly.LoadFrom(info.ProviderAssembly);

            // Figure out the full name of the type implementing the IServiceProvider
            string typeName = asm.GetName().Name + "." + info.ProviderClass;

            // Create the service provider instance
            var provider = (Alnovik.BusinessServices.IServiceProvider)asm.CreateInstance(typeName);

            // Initialize the provider by passing the connection string
            provider.SetConnectionString(info.ProviderConnectionString);
            return provider;
        }

        /// <summary>
        /// Loads logged-scope occasions with their hosts only, skipping images, user-defined field
        /// values, visitors and message status, and copies them into a new list that SyncOccasion
        /// adds to and removes from during its loop.
        /// </summary>
        private VisitOccasion.List GetHostVisitOccasionList()
        {
            IVisitOccasionServices.GetListOptions options = new IVisitOccasionServices.GetListOptions();
            SolveZoGlobalSettings gs = new SolveZoGlobalSettings();
            options.GetImages = false;
            options.GetUDFValues = false;
            options.GetHost = true;
            options.GetVisitor = false;
            options.GetCloudMessageStatus = false;
            options.Scope = IVisitOccasionServices.GetListOptions.ScopeType.Logged;
            var get = new BsOccasionGetList(gs.UserDefinedFields, options);

            get.Execute();
            VisitOccasion.List vol = new VisitOccasion.List();
            foreach (VisitOccasion vo in get.Result)
            {
                vol.Add(vo);
            }

            return vol;
        }

        private Host.List LoadInternallyHosts()
        {
            // Passes an empty HostStatus to BsHostGetList and returns its result list itself,
            // which SyncOccasion then extends with hosts met during the run.
            var hostGet = new BsHostGetList(new IHostServices.GetListOptions { HostStatus = string.Empty });

            var session = new ServiceSession();
            session.ExecuteDataContextService(hostGet);
            return hostGet.Result;

        }
        /// <summary>
        /// Calls the baseUrl endpoints synchronously by blocking on each task's Result, with the
        /// decrypted Authorization app setting sent as a default header on one shared HttpClient.
        /// </summary>
        public VisitOccasion.List GetEventsLogedIn()
        {
            String Authorization = "";
            Crpthlp crp = new Crpthlp();
            Authorization = crp.unpack(ConfigurationManager.AppSettings["Authorization"], "CRYPTO_KEY_PLACEHOLDER");

            VisitOccasion.List visitList = new VisitOccasion.List();
            var client = new HttpClient();
            var uri = ConfigurationManager.AppSettings["baseUrl"] + "users?active=true";

            client.DefaultRequestHeaders.Add("Authorization", Authorization);
            // Set process-wide on ServicePointManager before the first request.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

            var response = client.GetAsync(uri);
            var responseContent = response.Result.Content.ReadAsStringAsync();

            JObject joResponse = JObject.Parse(responseContent.Result);
            // Pages hold 20 users: a TotalItemCount of 45 gives ceiling of 2.25, 3 pages, fetched
            // as this unindexed call plus pageIndex 1 and 2.
            double pageCount = Math.Ceiling(Convert.ToInt32(joResponse["TotalItemCount"]) / 20.0);
            JToken empList = joResponse["Result"];
            List<Employee> employeeList = new List<Employee>();
            if (empList != null)
            {
                writetotext("Count: " + empList.Count());
            }
            foreach (JToken jToken in empList)
            {
                // Only users that have a CardBadgeId token and an Employee token with non-empty
                // text are kept.
                if (jToken["CardBadgeId"] != null && jToken["Employee"].ToString() != "")
                {
                    Employee em = new Employee();
                    em.FullName = jToken["Employee"]["Name"].ToString();
                    em.CardBadgeId = jToken["CardBadgeId"].ToString();
                    em.Address = jToken["Employee"]["AddressRow2"].ToString();
                    em.CellPhone = jToken["Employee"]["Phone1"].ToString();
                    em.Email = jToken["Employee"]["EmailWork"].ToString();
                    // The API user Id becomes ExternalID, the key SyncOccasion matches hosts and
                    // occasions on.
                    em.ExternalID = jToken["Id"].ToString();
                    em.LoginTime = "";
                    em.PhoneNumber = jToken["Employee"]["Phone2"].ToString();
                    em.Postcode = jToken["Employee"]["PostalCode"].ToString();
                    em.ValidToTime = "";
                    employeeList.Add(em);
                }
            }

            // Later pages start at pageIndex 1, so the first, unindexed response stands for index
            // 0.
            for (int i = 1; i < pageCount; i++)
            {
                uri = ConfigurationManager.AppSettings["baseUrl"] + "users?active=true&pageIndex=" + i.ToString();
                response = client.GetAsync(uri);
                responseContent = response.Result.Content.ReadAsStringAsync();

                joResponse = JObject.Parse(responseContent.Result);
                empList = joResponse["Result"];
                foreach (JToken jToken in empList)
                {
                    if (jToken["CardBadgeId"] != null && jToken["Employee"].ToString() != "")
                    {
                        Employee em = new Employee();
                        em.FullName = jToken["Employee"]["Name"].ToString();
                        em.CardBadgeId = jToken["CardBadgeId"].ToString();
                        em.Address = jToken["Employee"]["AddressRow2"].ToString();
                        em.CellPhone = jToken["Employee"]["Phone1"].ToString();
                        em.Email = jToken["Employee"]["EmailWork"].ToString();
                        em.ExternalID = jToken["Id"].ToString();
                        em.LoginTime = "";
                        em.PhoneNumber = jToken["Employee"]["Phone2"].ToString();
                        em.Postcode = jToken["Employee"]["PostalCode"].ToString();
                        em.ValidToTime = "";
                        employeeList.Add(em);
                    }


                }
            }
            DateTime today = DateTime.Now;
            for (int i = 0; i < employeeList.Count; i++)
            {
                responseContent = null;
                // today.ToString() puts the date in the current culture's format into the query
                // string, and the same date is used for every user.
                uri = ConfigurationManager.AppSettings["baseUrl"] + "Stamping/" + employeeList[i].ExternalID + "/timeRows?dateTime=" + today.ToString();
                var result = client.GetAsync(uri);

                responseContent = result.Result.Content.ReadAsStringAsync();

                // Non-OK responses are skipped without logging; a parse or field error is logged
                // and drops the rest of that user's rows while other users continue.
                if (result.Result.StatusCode == HttpStatusCode.OK)
                {

                    try
                    {
                        JArray jarray = JArray.Parse(responseContent.Result);
                        for (int j = 0; j < jarray.Count(); j++)
                        {
                            // Each row overwrites the same Employee's two times before they are
                            // copied, so a user with three rows yields three occasions with
                            // identical host details.
                            employeeList[i].LoginTime = jarray[j]["FromTime"].ToString();
                            employeeList[i].ValidToTime = jarray[j]["TomTime"].ToString();
                            VisitOccasion vo = new VisitOccasion();
                            vo.Host.FullName = employeeList[i].FullName;
                            vo.Host.Email = employeeList[i].Email;
                            vo.Host.Address = employeeList[i].Address;
                            vo.Host.Postcode = employeeList[i].Postcode;
                            vo.Host.PhoneNumber = employeeList[i].PhoneNumber;
                            vo.Host.CellPhone = employeeList[i].CellPhone;
                            vo.Host.ExternalID = employeeList[i].ExternalID;
                            // An empty time leaves LoginTime or LogoutTime unset;
                            // Convert.ToDateTime parses with the current culture.
                            if (employeeList[i].LoginTime != null && employeeList[i].LoginTime != "")
                                vo.LoginTime.Value = Convert.ToDateTime(employeeList[i].LoginTime);
                            if (employeeList[i].ValidToTime != null && employeeList[i].ValidToTime != "")
                                vo.LogoutTime.Value = Convert.ToDateTime(employeeList[i].ValidToTime);
                            visitList.Add(vo);
                        }
                    }
                    catch (Exception e)
                    {
                        LogEvent.AddEventLog("QuavoTro", "API Call : " + e.Message, "SolveZo", EventLogEntryType.Error);
                    }
                }
            }

            return visitList;
        }

        public VisitOccasion.List GetEventsLogedOut()
        {
            VisitOccasion.List visitList = new VisitOccasion.List();
            VisitOccasion vo = new VisitOccasion();
            vo.Host.FullName = "";
            vo.Host.Email = "";
            vo.Host.Address = "";
            vo.Host.Postcode = "";
            vo.Host.PhoneNumber = "";
            vo.Host.CellPhone = "";
            vo.LogoutTime.Value = DateTime.Now;




            return visitList;
        }

        /// <summary>
        /// Writes to the event log only when the Log app setting equals TRUE in any letter case, a
        /// missing setting counting as off; error picks an Error entry over Information, and both
        /// carry the 'API Call : ' prefix.
        /// </summary>
        public void writetotext(string msg, bool error = false)
        {
            String log = "";
            if (ConfigurationManager.AppSettings["Log"] != null)
            {
                log = ConfigurationManager.AppSettings["Log"];
            }
            if (log.ToUpper() == "TRUE")
            {
                if (error)
                {
                    LogEvent.AddEventLog("QuavoTro", "API Call : " + msg, "SolveZo", EventLogEntryType.Error);
                }
                else
                {
                    LogEvent.AddEventLog("QuavoTro", "API Call : " + msg, "SolveZo", EventLogEntryType.Information);

                }




            }



        }
    }
}
