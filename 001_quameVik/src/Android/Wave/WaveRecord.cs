/*
 * Holds the settings and results of one wave-file recording. As an EventArgs subclass, it is also
 * the payload of its own completion handler of type EventHandler<WaveRecord>. Private fields hold
 * the NAudio input, the wave file writer, a worker thread and a timer used during a recording.
 */
using System;
using System.Threading;
using NAudio.Wave;
using System.Timers;

namespace quameVik.Android.Wave
{
    public class WaveRecord : System.EventArgs
    {
        public string FilePath;
        public int RecordingTime;
        public double Duration;
        public bool IsCancel;
        public bool IsReachMaxRecordTime;

        DateTime _time;

        bool _is_recording = false;

        IWaveIn _waveIn;
        WaveFileWriter _waveWriter;

        Thread _recordingThread;

        System.Timers.Timer _timer;

        EventHandler<WaveRecord> _recording_complelted;

        public WaveRecord(string pathWave, int recordingTime = 60, EventHandler<WaveRecord> recordingComplelted = null) { }

        public void StartRecording() { }

        void _timer_Elapsed(object sender, ElapsedEventArgs e) { }

        void _waveIn_DataAvailable(object sender, WaveInEventArgs e) { }

        public void StopRecording() { }

        void OnCompleted() { }
    }
}
