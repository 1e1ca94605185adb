Imports System.Threading

Namespace Pattern

    ''' <summary>
    ''' Definition:
    ''' Producer/Consumer is an asynchronous data/process/data processing design pattern 
    ''' that uncouples data production from data consumption by separating data sources 
    ''' from data sinks. This design pattern greatly improves processing times 
    ''' where there is latency in the data source (usually a database), the data target (usually a bulk data store), 
    ''' or the processing which converts the data from one structure to another (e.g. changes the data interchange format 
    ''' or moves the data from a rich structure like XML to a tabular structure like a relational database).
    ''' This design pattern was originally described by Andrew Koenig in his 1998 article "Queues and Factories" 
    ''' in issue 9 of the Journal of Object-Oriented Programming.
    ''' </summary>
    ''' <typeparam name="L"></typeparam>
    ''' <remarks>
    ''' - At the moment the desing pattern only supports one producer and one consumer only.
    ''' - Data can only be pushed into the queue once its previous element was dequeued.
    '''   So there will always only be a maximum of one item in the queue.
    ''' - Client start processing the item extracted from the queue using its own thread.
    '''   Producers and consumer shall always access the data stream in series ==> critical code!
    ''' </remarks>
    Public MustInherit Class ProducerConsumer(Of L)

        ''' <summary>
        ''' Used to synchronize access to critial code sections.
        ''' </summary>
        ''' <remarks></remarks>
        Private m_syncObj As New Object

        ''' <summary>
        ''' Defines the order in with data is processed.
        ''' </summary>
        ''' <remarks></remarks>
        Private Property WorkQueue As New Queue(Of L)

        ''' <summary>
        ''' Holds the thread calling ManageConsumerActionAsync.
        ''' </summary>
        ''' <remarks></remarks>
        Private m_consumerThread As Thread

        ''' <summary>
        ''' The consumer thread starts inside the base constructor, before the derived constructor
        ''' body runs, so ManageConsumerActionAsync must not depend on state set there. It is a
        ''' foreground thread, so the process keeps running until that method returns.
        ''' </summary>
        Protected Sub New()

            ' Start the thread which will perform the various q actions.
            m_consumerThread = New Thread(AddressOf ManageConsumerActionAsync)
            m_consumerThread.Start()
            AddHandler SystemEventsManager.SystemShutdown, AddressOf Shutdown
        End Sub

        Private Sub Shutdown(sender As System.Object, e As System.EventArgs)
            StopConsumer()
        End Sub

        ''' <summary>
        ''' Loops on Consume. After StopConsumer, Consume returns Nothing, which for a value type L
        ''' is its default value, so check IsTerminating rather than the returned item.
        ''' </summary>
        Protected MustOverride Sub ManageConsumerActionAsync()

        ''' <summary>
        ''' Enqueue a new element to the back of the queue.
        ''' </summary>
        ''' <param name="workRecord"></param>
        ''' <remarks></remarks>
        Public Sub AddToQueue(ByVal workRecord As L)
            ' Synchronize access code.
            SyncLock m_syncObj
                WorkQueue.Enqueue(workRecord)
                ' Release waiting threads in the consumer and command it to react.
                Monitor.Pulse(m_syncObj)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Grab first element in the queue and dequeue it.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' Blocks if the queue is empty.
        ''' </remarks>
        Protected Function Consume() As L
            SyncLock m_syncObj
                ' Termination is checked only when the queue is empty, so queued items are still
                ' handed out after StopConsumer. The loop rechecks after each wake-up because
                ' StopConsumer pulses without adding work.
                While IsQueueEmpty
                    If IsTerminating Then Return Nothing
                    '  The thread calling this function blocks until the queue holds some work records.
                    Monitor.Wait(m_syncObj)
                End While
                Return WorkQueue.Dequeue()
            End SyncLock
        End Function

        Protected IsTerminating As Boolean

        Public Sub StopConsumer()
            SyncLock m_syncObj
                IsTerminating = True
                ' If the consumer is not waiting, the pulse is lost, but Consume sees the flag at
                ' its next empty check.
                Monitor.Pulse(m_syncObj)
            End SyncLock
        End Sub

        Protected ReadOnly Property IsQueueEmpty As Boolean
            Get
                ' Consume reads this while holding m_syncObj.
                Return Not WorkQueue.Any
            End Get
        End Property

    End Class


End Namespace
