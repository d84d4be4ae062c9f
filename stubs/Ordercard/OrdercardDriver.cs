// Stand-in for ORDERMAN.OrdercardLibrary.OrdercardDriver, the driver of the Ordercard card reader on a
// serial port. The device is not here: the driver keeps its port name and its events never fire.
using System;

namespace ORDERMAN.OrdercardLibrary
{
    public class CardReadEventArgs : EventArgs
    {
        public CardReadEventArgs(string cardNumber) { CardNumber = cardNumber; }
        public string CardNumber { get; }
    }

    public class OrdercardDriver : IDisposable
    {
        public OrdercardDriver(string portName) { PortName = portName; }
        public string PortName { get; }
#pragma warning disable CS0067 // the reader is absent, so no event is raised
        public event EventHandler Initialized;
        public event EventHandler<CardReadEventArgs> OrdercardRead;
        public event EventHandler<CardReadEventArgs> IsocardRead;
#pragma warning restore CS0067
        public void Dispose() { }
    }
}
