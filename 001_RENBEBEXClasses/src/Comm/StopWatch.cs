/*
 * Measures elapsed time by sampling a counter when Start is called and again on each read of
 * ElapsedMilliseconds or ElapsedSeconds, then dividing the difference by a frequency in ticks per
 * second. The static constructor picks the source once. It uses the Win32 performance counter when
 * QueryPerformanceFrequency succeeds, and otherwise falls back to Environment.TickCount with the
 * frequency forced to 1000. Each native call goes through a wrapper that binds Kernel32.dll when
 * Setup.InDesigner is true and coredll.dll otherwise. There is no Stop, so calling Start again
 * restarts the interval.
 */
using System;
using System.Runtime.InteropServices;

namespace RENBEBEX.Classes.Comm
{
    /// <summary>
    /// Provides a high-resolution stopwatch, equivalent to System.Diagnostics.Stopwatch in the full .NET framework.
    /// </summary>
    public class StopWatch
    {
        // Static members
        private static bool m_IsHighResolution;
        private static long m_Frequency;
        
        //static initializer
        static StopWatch()
        {
            // A false return or any exception, for example when the DLL or entry point can't be
            // bound, leaves the class on the millisecond fallback.
            try
            {
                if (QueryPerformanceFrequency(out m_Frequency))
                {
                    // High-resolution performance counter is available
                    m_IsHighResolution = true;
                }
                else
                {
                    // High-resolution performance counter is NOT available
                    m_IsHighResolution = false;
                }
            }
            catch (Exception ex)
            {
                // Something went wrong. No high-res timer, apparently.
                m_IsHighResolution = false;
            }

            // The fallback frequency must match the unit of Environment.TickCount, which is
            // milliseconds, so that GetTickCount differences divide out to seconds.
            if (!m_IsHighResolution)
            {
                // If we don't have a high-res timer available, fall back to
                // the millisecond tick count.
                m_Frequency = 1000L;
            }
        }

        [DllImport("Kernel32.dll", EntryPoint="QueryPerformanceCounter")]
        private static extern bool QueryPerformanceCounterDesktop(out long lpPerformanceCount);

        [DllImport("coredll.dll", EntryPoint="QueryPerformanceCounter")]
        private static extern bool QueryPerformanceCounterPPC(out long lpPerformanceCount);

        [DllImport("Kernel32.dll", EntryPoint="QueryPerformanceFrequency")]
        private static extern bool QueryPerformanceFrequencyDesktop(out long lpFrequency);

        [DllImport("coredll.dll", EntryPoint="QueryPerformanceFrequency")]
        private static extern bool QueryPerformanceFrequencyPPC(out long lpFrequency);
        
        private static bool QueryPerformanceCounter(out long lpPerformanceCount)
        {
            if( Setup.InDesigner )
                return QueryPerformanceCounterDesktop(out lpPerformanceCount);
            else
                return QueryPerformanceCounterPPC(out lpPerformanceCount);
        }
        
        private static bool QueryPerformanceFrequency(out long lpFrequency)
        {
            if( Setup.InDesigner )
                return QueryPerformanceFrequencyDesktop(out lpFrequency);
            else
                return QueryPerformanceFrequencyPPC(out lpFrequency);
        }
        
        public static bool IsHighResolution
        {
            get { return m_IsHighResolution; }
        }

        public static long Frequency
        {
            get { return m_Frequency; }
        }
        
        // instance members
        private long lStartCount;
        
        public void Start()
        {
            lStartCount = GetTickCount();
        }

        private long GetTickCount()
        {
            long lTickCount;
            if (m_IsHighResolution)
            {
                QueryPerformanceCounter(out lTickCount);
            }
            else
            {
                lTickCount = Environment.TickCount;
            }
            return lTickCount;
        }
        
        public double ElapsedMilliseconds
        {
            get
            {
                long lNow = GetTickCount();
                // Ticks are converted to seconds and then scaled. With a frequency of 10,000,000
                // and a difference of 5,000,000 ticks this gives 0.5 s, or 500 ms; on the fallback
                // a difference of 250 gives 250 ms. If Start was never called, lStartCount is 0
                // and the raw counter value is reported.
                return ((double)(lNow - lStartCount)) / m_Frequency * 1000;
            }
        }

        public double ElapsedSeconds
        {
            get
            {
                long lNow = GetTickCount();
                return ((double)(lNow - lStartCount)) / m_Frequency;
            }
        }
    }
}
