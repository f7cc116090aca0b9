/*
 * Tests the event provider named by the ComEventInterface attribute of IMJAutomationEvents_Event
 * against a fake player that serves as both connection point container and connection point. Each
 * test builds a provider for a fresh Player, adds handlers so that sinks get advised, fires from
 * the player side, then removes handlers or disposes the provider, checking the player's sink
 * table at each step.
 */
namespace mediacenter.Tests
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using Xunit;

    public class EventProviderTests
    {
        /// <summary>
        /// The player's side of the events: a connection point container with one point.
        /// </summary>
        private sealed class Player : IConnectionPointContainer, IConnectionPoint
        {
            /// <summary>
            /// Advised sinks keyed by cookie; the tests read its count to see each advise and
            /// unadvise the provider makes.
            /// </summary>
            public readonly Dictionary<int, IMJAutomationEvents> Sinks = new Dictionary<int, IMJAutomationEvents>();
            /// <summary>
            /// The IID last passed to FindConnectionPoint, which hands back this same object
            /// whatever is asked.
            /// </summary>
            public Guid AskedFor;
            /// <summary>
            /// When set, Unadvise still removes the sink and only then throws, so a test can see
            /// that each Unadvise was tried even though it failed.
            /// </summary>
            public bool UnadviseFails;
            private int lastCookie;

            public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
            {
                this.AskedFor = riid;
                ppCP = this;
            }

            public void Advise(object pUnkSink, out int pdwCookie)
            {
                pdwCookie = ++this.lastCookie;
                this.Sinks.Add(pdwCookie, (IMJAutomationEvents)pUnkSink);
            }

            public void Unadvise(int dwCookie)
            {
                this.Sinks.Remove(dwCookie);
                if (this.UnadviseFails)
                {
                    throw new COMException("the player is gone");
                }
            }

            public void Fire(string type)
            {
                // Copies the sinks first, so a handler that unadvises while being fired does not
                // change the dictionary under the loop.
                foreach (IMJAutomationEvents sink in this.Sinks.Values.ToList())
                {
                    sink.FireMJEvent(type, "param1", "param2");
                }
            }

            public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) => throw new NotSupportedException();
            public void GetConnectionInterface(out Guid pIID) => throw new NotSupportedException();
            public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) => throw new NotSupportedException();
            public void EnumConnections(out IEnumConnections ppEnum) => throw new NotSupportedException();
        }

        /// <summary>
        /// The provider as the runtime makes it for the player's object: the one that the
        /// ComEventInterface attribute of IMJAutomationEvents_Event names.
        /// </summary>
        private static IMJAutomationEvents_Event EventsOf(Player player)
        {
            ComEventInterfaceAttribute events = (ComEventInterfaceAttribute)Attribute.GetCustomAttribute(typeof(IMJAutomationEvents_Event), typeof(ComEventInterfaceAttribute));
            // The player is the single constructor argument: the object the provider asks for its
            // connection point.
            return (IMJAutomationEvents_Event)Activator.CreateInstance(events.EventProvider, player);
        }

        [Fact]
        public void HandlersAreAdvisedOnTheEventPointReachedAndRemoved()
        {
            Player player = new Player();
            IMJAutomationEvents_Event events = EventsOf(player);
            List<string> heard = new List<string>();
            IMJAutomationEvents_FireMJEventEventHandler first = (type, param1, param2) => heard.Add("first " + type + " " + param1 + " " + param2);
            IMJAutomationEvents_FireMJEventEventHandler second = (type, param1, param2) => heard.Add("second " + type);

            // Each += advises a sink of its own, so two handlers give two cookies.
            events.FireMJEvent += first;
            events.FireMJEvent += second;
            Assert.Equal(typeof(IMJAutomationEvents).GUID, player.AskedFor);
            Assert.Equal(2, player.Sinks.Count);

            player.Fire("MJEvent type: MCCommand");
            // The first handler gets all three arguments, param1 and param2 being the fixed
            // strings of Player.Fire, and the expected order is the order the handlers were added.
            Assert.Equal(new[] { "first MJEvent type: MCCommand param1 param2", "second MJEvent type: MCCommand" }, heard);

            heard.Clear();
            // Removing first unadvises only its own sink, so one sink is left and only second
            // hears the next event.
            events.FireMJEvent -= first;
            player.Fire("again");
            Assert.Equal(new[] { "second again" }, heard);
            Assert.Single(player.Sinks);

            ((IDisposable)events).Dispose();
            Assert.Empty(player.Sinks);
        }

        [Fact]
        public void DisposeUnadvisesEverySinkAndNeverThrows()
        {
            Player player = new Player();
            IMJAutomationEvents_Event events = EventsOf(player);
            events.FireMJEvent += (type, param1, param2) => { };
            events.FireMJEvent += (type, param1, param2) => { };
            // Set after both handlers are added, so both Advise calls succeed and only the
            // Unadvise calls in Dispose throw.
            player.UnadviseFails = true;

            ((IDisposable)events).Dispose();

            // Both sinks are gone, so Dispose went on to the second Unadvise after the first
            // threw; that the test gets here at all shows no exception left Dispose.
            Assert.Empty(player.Sinks);
        }
    }
}
