namespace RENBEBEX.Classes
{
	using System;
	using System.Collections;
	using System.Text;
	using System.IO;
	using System.Windows.Forms;

	/// <summary>
	/// Records named points in time so the gaps between them can be reported. Ticks come from
	/// Environment.TickCount in milliseconds.
	/// </summary>
	public class TimerLog {

		/// <summary>
		/// An ArrayList of timer events
		/// </summary>
		public ArrayList lstEvents = new ArrayList();


		// TimerEvent class that holds strings and tick counts for the log
		private class TimerEvent
		{
			public string strEvent;
			public int tick;

			public TimerEvent(string strEvent)
			{
				this.strEvent = strEvent;
				this.tick = Environment.TickCount;
			}
		}

		// Default Constructor
		public TimerLog() 
		{
		}

		/// <summary>
		/// Adds the next event to the list
		/// </summary>
		/// <param name="strEvent">The string describing the timer event</param>
		public void NextEvent(string strEvent)
		{
			this.lstEvents.Add(new TimerEvent(strEvent));
		}

		/// <summary>
		/// Creates a generic report and displays it in a message box.
		/// </summary>
		public void Report()
		{		
			// Adds a closing event so the last named event has a following tick to measure
			// against. Each call adds another "End", so repeated reports grow the list.
			NextEvent("End");

			TimerEvent teCur, teNext;
			// Requires at least one event before this call only for meaningful output; the added
			// "End" keeps index 0 valid.
			int iFirstTick = ((TimerEvent)this.lstEvents[0]).tick;
			
			StringBuilder sb = new StringBuilder();
			
			for (int i = 0; i < this.lstEvents.Count - 1; i++)
			{
				if (i > 0)
					sb.Append("\r");

				teCur = (TimerEvent)this.lstEvents[i];
				teNext = (TimerEvent)this.lstEvents[i+1];
				
				// Each line shows the event, the time until the next event, and the time from the
				// first event to the end of this one. Example: ticks 100, 130, 180 give "0: A 30
				// 30" and "1: B 50 80".
				sb.Append(i.ToString() + ": " + teCur.strEvent + "\t" 
					+ (teNext.tick - teCur.tick) + "\t" 
					+ (teNext.tick - iFirstTick));
			}
			
			MessageBox.Show(sb.ToString(), "Timer Report");
			
		}

		/// <summary>
		/// Creates a generic report and saves it to a file. Insures that a
		/// report is generated even if an uncaught exception is thrown making the 
		/// application close out before the messagebox can be shown.
		/// </summary>
		/// <param name="strHeader">A description of the timer entries</param>
		public void ReportToFile(string strHeader)
		{		
			// Same layout as Report, appended to log.txt in the working directory so the result
			// survives if the application closes before a message box could show.
			NextEvent("End");

			TimerEvent teCur, teNext;
			int iFirstTick = ((TimerEvent)this.lstEvents[0]).tick;
			
			StringBuilder sb = new StringBuilder();
			
			for (int i = 0; i < this.lstEvents.Count - 1; i++)
			{
				if (i > 0)
					sb.Append("\r");

				teCur = (TimerEvent)this.lstEvents[i];
				teNext = (TimerEvent)this.lstEvents[i+1];
				
				sb.Append(i.ToString() + ": " + teCur.strEvent + "\t" 
					+ (teNext.tick - teCur.tick) + "\t" 
					+ (teNext.tick - iFirstTick));
			}

			// Open the File and dump the results
			StreamWriter sw = File.AppendText("log.txt");
			         
			sw.Write("\r\nLog Entry : ");
			sw.WriteLine("{0} {1}: ", DateTime.Now.ToLongTimeString(), DateTime.Now.ToLongDateString());

			if ((strHeader != null) && (strHeader != ""))
				sw.WriteLine("{0} ", strHeader);
			
			sw.WriteLine(sb.ToString());
			sw.WriteLine("-------------------------------");
			sw.Flush(); 
			sw.Close();
		
		}
	}
}
