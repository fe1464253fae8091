/*
 * Carries one progress report from the invoice export: the range start and end, the current
 * invoice date and the elapsed time. It derives the fraction done, time estimates and day counts
 * from these, and has a Cancel flag the handler may set. Percentage is a fraction from 0 to 1, not
 * a value times 100. For example, 30 seconds elapsed at 0.25 gives EstimatedTotal 120 seconds and
 * Remaining 90 seconds. DaysTotal and DaysRemaining subtract one day from the whole-day
 * difference.
 */
using System;

namespace meltenex.nexuspixi
{
    public class ClientProgressEventArgs : EventArgs
    {
        private DateTime _start;
        private DateTime _end;
        private DateTime _current;
        private TimeSpan _duration;
        private bool _cancel;

        public ClientProgressEventArgs(DateTime pStart, DateTime pEnd, DateTime pCurrent, TimeSpan pDuration)
        {
            _start = pStart;
            _end = pEnd;
            _current = pCurrent;
            _duration = pDuration;
        }

        public DateTime Start {
            get { return this._start; }
        }
        public DateTime End {
            get { return this._end; }
        }

        public DateTime CurrentDate {
            get { return this._current; }
        }
        public TimeSpan Duration
        {
            get { return this._duration; }

        }

        public TimeSpan EstimatedTotal
        {
            get
            {
                return new TimeSpan((long)(Duration.TotalSeconds / Percentage) * TimeSpan.TicksPerSecond);
             }
        }

        public TimeSpan Remaining
        {
            get
            {
                return this.EstimatedTotal - this.Duration;
            }
        }

        public int DaysTotal
        {
            get {
                return (_end - _start).Days - 1;
            }
        }

        public int DaysDone
        {
            get {
                return (_current - _start).Days;
            }
        }

        public int DaysRemaining
        {
            get
            {
                return (_end - _current).Days - 1;
            }
        }

        public double Percentage
        {
            get
            {
                return ((_current - _start).TotalSeconds / (_end - _start).TotalSeconds);
            }
        }

        public bool Cancel
        {
            get
            {
                return this._cancel;
            }
            set
            {
                this._cancel = value;
            }
        }
    }
}
