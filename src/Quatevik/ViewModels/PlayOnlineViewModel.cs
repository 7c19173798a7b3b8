namespace Quatevik.ViewModels
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Threading.Tasks;
    using System.Windows.Input;
    using Quatevik.Dto;
    using Microsoft.AspNetCore.SignalR.Client;
    using Prism.Navigation;
    using Xamarin.Essentials;
    using Xamarin.Forms;

    /// <summary>
    /// Play Two Player Game View Model
    /// </summary>
    public class PlayOnlineViewModel : BasePlayViewModel
    {
        #region Fields

        /// <summary>
        /// The generator for random dice roll
        /// </summary>
        private Random random;

        /// <summary>
        /// The player 1
        /// </summary>
        private Guid player1Id;

        /// <summary>
        /// The player 2
        /// </summary>
        private Guid player2Id;

        /// <summary>
        /// The game
        /// </summary>
        private Game game;

        /// <summary>
        /// The current player to roll
        /// </summary>
        private Player currentPlayerToRoll;

        /// <summary>
        /// Message to be displayed to Player
        /// </summary>
        private string userMessage;

        /// <summary>
        /// Can player 1 roll
        /// </summary>
        private bool canPlayer1Roll;

        /// <summary>
        /// Can player 2 roll
        /// </summary>
        private bool canPlayer2Roll;

        /// <summary>
        /// The die roll value
        /// </summary>
        private int _dieValue;

        /// <summary>
        /// The rotation value of die while rolling
        /// </summary>
        private int rotation;

        /// <summary>
        /// The transition x value
        /// </summary>
        private int translationX;

        /// <summary>
        /// The translation y value
        /// </summary>
        private int translationY;

        /// <summary>
        /// The is rolling
        /// </summary>
        private bool isRolling;

        /// <summary>
        /// The player 1 coin color
        /// </summary>
        private string player1CoinColor = "#FF0000FF";

        /// <summary>
        /// The player 2 coin color
        /// </summary>
        private string player2CoinColor = "#FFFF0000";

        /// <summary>
        /// Is coin selectable
        /// </summary>
        private bool isCoinSelectable;

        /// <summary>
        /// The default board color
        /// </summary>
        private string boardColor = "#FFFF0000";

        /// <summary>
        /// Is first player?
        /// </summary>
        private bool isFirstPlayer;

        /// <summary>
        /// Is opponent connected?
        /// </summary>
        private bool isOpponentConnected = true;

        /// <summary>
        /// Check opponent connected retries
        /// </summary>
        private int opponentCheckRetries = 0;

        /// <summary>
        /// Can play be able to roll?
        /// </summary>
        private bool canRoll;

        /// <summary>
        /// The opponent connection identifier
        /// </summary>
        private string opponentConnectionId;

        /// <summary>
        /// The my connection identifier
        /// </summary>
        private string myConnectionId;

        #endregion

        #region Properties

        /// <summary>
        /// Gets or sets the player 1 identifier
        /// </summary>
        public Guid Player1Id
        {
            get => player1Id;
            set => this.SetProperty(ref player1Id, value);
        }

        /// <summary>
        /// Gets or sets the player 2 identifier
        /// </summary>
        public Guid Player2Id
        {
            get => player2Id;
            set => this.SetProperty(ref player2Id, value);
        }

        /// <summary>
        /// Gets or sets the board color
        /// </summary>
        public string BoardColor
        {
            get => boardColor;
            set => this.SetProperty(ref boardColor, value);
        }

        /// <summary>
        /// Gets or sets the game
        /// </summary>
        public Game Game
        {
            get => game;
            set => this.SetProperty(ref game, value);
        }

        /// <summary>
        /// Gets or sets the player 1 coin color
        /// </summary>
        public string Player1CoinColor
        {
            get => player1CoinColor;
            set => this.SetProperty(ref player1CoinColor, value);
        }

        /// <summary>
        /// Gets or sets the player 2 coin color
        /// </summary>
        public string Player2CoinColor
        {
            get => player2CoinColor;
            set => this.SetProperty(ref player2CoinColor, value);
        }

        /// <summary>
        /// Gets a value indicating whether it is player 1's turn
        /// </summary>
        public bool IsPlayer1Turn => CurrentPlayerToRoll.PlayerId == Player1.PlayerId;

        /// <summary>
        /// Gets or sets the current player to roll
        /// </summary>
        public Player CurrentPlayerToRoll
        {
            get => currentPlayerToRoll;
            set => this.SetProperty(ref currentPlayerToRoll, value, () => RaisePropertyChanged(nameof(IsPlayer1Turn)));
        }

        /// <summary>
        /// Gets or sets the message to be displayed to Player
        /// </summary>
        public string UserMessage
        {
            get => userMessage;
            set => this.SetProperty(ref userMessage, value);
        }

        /// <summary>
        /// Gets or sets a value indicating whether player 1 can roll
        /// </summary>
        public bool CanPlayer1Roll
        {
            get => canPlayer1Roll;
            set => this.SetProperty(ref canPlayer1Roll, value);
        }

        /// <summary>
        /// Gets or sets a value indicating whether player 2 can roll
        /// </summary>
        public bool CanPlayer2Roll
        {
            get => canPlayer2Roll;
            set => this.SetProperty(ref canPlayer2Roll, value);
        }

        /// <summary>
        /// Gets or sets the die value
        /// </summary>
        public int DieValue
        {
            get
            {
                return _dieValue;
            }
            set
            {
                if (_dieValue == value)
                {
                    return;
                }

                _dieValue = value;
                RaisePropertyChanged(nameof(DieValue));
            }
        }

        /// <summary>
        /// Gets or sets the rotation of die while rolling
        /// </summary>
        public int Rotation
        {
            get => rotation;
            set => this.SetProperty(ref rotation, value);
        }

        /// <summary>
        /// Gets or sets the translation x value
        /// </summary>
        public int TranslationX
        {
            get => translationX;
            set => this.SetProperty(ref translationX, value);
        }

        /// <summary>
        /// Gets or sets the translation y value
        /// </summary>
        public int TranslationY
        {
            get => translationY;
            set => this.SetProperty(ref translationY, value);
        }

        /// <summary>
        /// Gets or sets a value indicating whether the die is rolling
        /// </summary>
        public bool IsRolling
        {
            get => isRolling;
            set => this.SetProperty(ref isRolling, value);
        }

        /// <summary>
        /// Gets or sets a value indicating whether a coin can be selected
        /// </summary>
        public bool IsCoinSelectable
        {
            get => isCoinSelectable;
            set => this.SetProperty(ref isCoinSelectable, value);
        }

        /// <summary>
        /// Gets the roll command
        /// </summary>
        public ICommand RollCommand => new Command(async () => await PlayGame());

        /// <summary>
        /// Gets the box tapped command
        /// </summary>
        public ICommand BoxTappedCommand => new Command<Box>(async (box) => await BoxTapped(box));

        /// <summary>
        /// Gets or sets a value indicating whether this is the first player
        /// </summary>
        public bool IsFirstPlayer
        {
            get => isFirstPlayer;
            set => this.SetProperty(ref isFirstPlayer, value);
        }

        /// <summary>
        /// Gets or sets a value indicating whether the player can roll
        /// </summary>
        public bool CanRoll
        {
            get => canRoll;
            set => this.SetProperty(ref canRoll, value);
        }

        #endregion

        #region Constructors

        /// <summary>
        /// Initializes a new instance of the <see cref="PlayOnlineViewModel"/> class.
        /// </summary>
        public PlayOnlineViewModel() { }

        #endregion

        #region Events

        /// <summary>
        /// Call when an instance of a page is created
        /// </summary>
        /// <param name="parameters"></param>
        public override async void Initialize(INavigationParameters parameters)
        {
            CanNavigate = true;

            Connectivity.ConnectivityChanged += Connectivity_ConnectivityChanged;

            base.Initialize(parameters);

            if (parameters != null && IsNewNavigation(parameters))
            {
                await Task.Run(async () =>
                {
                    if (parameters.TryGetValue("IsFirstPlayer", out bool isFirst))
                    {
                        this.IsFirstPlayer = isFirst;
                    }

                    if (parameters.TryGetValue("BoardColor", out string boardColor))
                    {
                        this.BoardColor = boardColor;
                    }

                    if(parameters.TryGetValue("Game", out Game game))
                    {
                        this.Game = game;
                        Player1Id = game.FirstUserId;
                        Player2Id = game.SecondUserId;
                    }

                    if(parameters.TryGetValue("MyCoinColor", out string myCoinColor)
                        && !string.IsNullOrEmpty(myCoinColor) &&
                        parameters.TryGetValue("OpponentCoinColor", out string opponentCoinColor) 
                        && !string.IsNullOrEmpty(opponentCoinColor))
                    {
                        Player1CoinColor = IsFirstPlayer ? myCoinColor : opponentCoinColor;
                        Player2CoinColor = IsFirstPlayer ? opponentCoinColor : myCoinColor;
                    }

                    Player1 = new Player
                    {
                        PlayerId = Player1Id,
                        Name = this.IsFirstPlayer ? "You" : "Opponent",
                        CoinColor = Color.FromHex(Player1CoinColor),
                        Coins = new System.Collections.ObjectModel.ObservableCollection<Coin>(),
                        IsOpponent = !this.IsFirstPlayer
                    };
                    Player2 = new Player
                    {
                        PlayerId = Player2Id,
                        Name = this.IsFirstPlayer ? "Opponent" : "You",
                        CoinColor =Color.FromHex(Player2CoinColor),
                        Coins = new System.Collections.ObjectModel.ObservableCollection<Coin>(),
                        IsOpponent = this.IsFirstPlayer
                    };

                    this.CurrentPlayerToRoll = Game.CurrentPlayer == Player1Id ? Player1 : Player2;
                    this.CanPlayer2Roll = this.CanPlayer1Roll =  Game.CurrentPlayer == Player1Id;
                   
                    // Add all board location to a single LinkedList for easy retrieval during game play
                    this.AddPath();

                    this.UserMessage = "Game not yet started. Please wait for some time";
                    this.DieValue = 1;
                    MyConnectionId = ((User)AppSettingService.User).Id == Game.FirstUserId ? Game.FirstUserConnectionId : Game.SecondUserConnectionId;
                    OpponentConnectionId = ((User)AppSettingService.User).Id == Game.FirstUserId ? Game.SecondUserConnectionId : Game.FirstUserConnectionId;

                    // Initialize the Coins
                    this.InitializeCoins(Player1.CoinColor, Player2.CoinColor);

                    InitializeHubConnection()();

                    await Task.Delay(2000);
                    if (this.IsFirstPlayer)
                    {
                        this.UserMessage = "Game Started. Please start to roll";
                    }
                    else
                    {
                        this.UserMessage = "Opponent's turn. Please wait for your chance";
                    }
                    this.CanPlayer2Roll = this.CanPlayer1Roll = this.IsFirstPlayer;
                });
            }
        }

        /// <summary>
        /// Connectivity change event handler
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private async void Connectivity_ConnectivityChanged(object sender, ConnectivityChangedEventArgs e)
        {
            try
            {
                if (e.NetworkAccess == NetworkAccess.Internet)
                {
                    await HubConnectionService.HubConnection.InvokeAsync("Reconnect", OpponentConnectionId);
                }
                else
                {
                    await HubConnectionService.HubConnection.InvokeAsync("Disconnect", OpponentConnectionId);
                }
            }
            catch (Exception ex)
            {
                Telemetry.TrackException($"{nameof(PlayOnlineViewModel)}.{nameof(Connectivity_ConnectivityChanged)}", ex);
            }
        }

        /// <summary>
        /// Method to Initialize SignalR client to make all the real time communication with server hub
        /// </summary>
        /// <returns></returns>
        private Action InitializeHubConnection()
        {
            return new Action(async () =>
            {
                // OnReceiveCoinMovementAsync
                HubConnectionService.HubConnection.On<CoinMovement>("CoinMovement", (coinMovement) =>
                {
                    MainThread.InvokeOnMainThreadAsync(async () =>
                    {
                        try
                        {
                            Player opponent = this.IsFirstPlayer ? Player2 : Player1;

                            Coin coinToMove = opponent.Coins.FirstOrDefault(c => c.Name == coinMovement.Name);

                            if (coinToMove != null)
                            {
                                if (!opponent.IsGameStarted && coinMovement.DieValue == 1)
                                {
                                    opponent.IsGameStarted = true;
                                }

                                // If coin is in lock (at start), move the coin to first available location
                                if (coinToMove.IsLocked)
                                {
                                    coinToMove.IsLocked = false;

                                    if (this.IsFirstPlayer)
                                    {
                                        int index = Player2.Coins.IndexOf(coinToMove);
                                        Player2.Coins[index] = coinToMove;

                                        BH_Box.AddCoin(coinToMove);
                                    }
                                    else
                                    {
                                        int index = Player1.Coins.IndexOf(coinToMove);
                                        Player1.Coins[index] = coinToMove;

                                        AH_Box.AddCoin(coinToMove);
                                    }
                                }
                                else
                                {
                                    int coinsYetToStart = 0;
                                    int coinsEnded = 0;

                                    if (this.IsFirstPlayer)
                                    {
                                        coinsYetToStart = Player2.Coins.Where(c => c.IsLocked).Count();
                                        coinsEnded = Player2.Coins.Where(c => c.IsCompleted).Count();
                                    }
                                    else
                                    {
                                        coinsYetToStart = Player1.Coins.Where(c => c.IsLocked).Count();
                                        coinsEnded = Player1.Coins.Where(c => c.IsCompleted).Count();
                                    }
                                    int coinsVisited = coinsYetToStart + coinsEnded;

                                    // Loop through all path until found the destination
                                    var currentNode = this.IsFirstPlayer ? Player2Nodes.First : Player1Nodes.First;
                                    while (currentNode.Next != null && coinsVisited < 6)
                                    {
                                        // Check whether the current node has the coin to move
                                        if (currentNode.Value.HasCoin && currentNode.Value.Coins.Any(c => c.Name == coinToMove.Name))
                                        {
                                            await MoveCoin(coinMovement.DieValue, opponent, currentNode);
                                            break;
                                        }
                                        currentNode = currentNode.Next;
                                    }
                                }
                            }

                            if (coinMovement.IsSwitchPlayer)
                            {
                                await this.SwitchPlayer();
                            }
                        }
                        catch (Exception)
                        {
                        }
                    });
                });

                // OnReceiveDiceValueAsync
                HubConnectionService.HubConnection.On<int>("RollDice", (dieValue) =>
                {
                    MainThread.InvokeOnMainThreadAsync(async () =>
                    {
                        try
                        {
                            await this.RollDice(dieValue);
                        }
                        catch (Exception)
                        {
                        }
                    });
                });

                HubConnectionService.HubConnection.On("ChangePlayer", () =>
                {
                    MainThread.InvokeOnMainThreadAsync(async () =>
                    {
                        try
                        {
                            await this.SwitchPlayer();
                        }
                        catch (Exception)
                        {
                        }
                    });
                }); 

                // OnExitGame
                HubConnectionService.HubConnection.On("OpponentExited", () =>
                {
                    OpponentExited();
                });

                HubConnectionService.HubConnection.On("OpponentDisconnected", () =>
                {
                    this.ShowLoading();

                    IsOpponentConnected = false;
                    Device.StartTimer(TimeSpan.FromSeconds(5), () =>
                    {
                        if (OpponentCheckRetries <= 12)
                        {
                            OpponentCheckRetries += 1;
                        }

                        if (this.IsOpponentConnected)
                        {
                            this.HideLoading();
                            this.OpponentCheckRetries = 0;

                            return false;
                        }
                        else if (this.OpponentCheckRetries > 12)
                        {
                            this.HideLoading();
                            OpponentExited();

                            return false;
                        }
                        return true;
                    });
                });

                HubConnectionService.HubConnection.On("OpponentReconnected", () =>
                {
                    this.HideLoading();

                    IsOpponentConnected = true;
                });
            });
        }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is opponent connected.
        /// </summary>
        public bool IsOpponentConnected
        {
            get => isOpponentConnected;
            set => this.SetProperty(ref isOpponentConnected, value);
        }

        /// <summary>
        /// How many retires to check opponent connected
        /// </summary>
        public int OpponentCheckRetries
        {
            get => opponentCheckRetries;
            set => this.SetProperty(ref opponentCheckRetries, value);
        }

        /// <summary>
        /// Opponent exited the game
        /// </summary>
        void OpponentExited()
        {
            MainThread.InvokeOnMainThreadAsync(async () =>
            {
                Guid opponent = IsFirstPlayer ? Player2Id : Player1Id;
                string message = "Opponent Exit. Congratulations! You won the game.";

                // Show won message
                this.SetUserMessage(message);

                await RestApiService.UpdateGameWinner(opponent.ToString());

                await this.PageDialogService.DisplayAlertAsync("Game Over", message, "Ok");

                var properties = new Dictionary<string, string>
                {
                    { "GameWinner",  this.CurrentPlayerToRoll.PlayerId.ToString()}
                };
                Telemetry.TrackEvent($"{nameof(PlayOnlineViewModel)}.{nameof(MoveCoin)}", properties);

                this.NavigateToRootPage();
            });
        }

        /// <summary>
        /// Rotates and stops the roll dice
        /// </summary>
        public async Task RollDice(int value = 0)
        {
            // Set can player roll
            this.CanRoll = false;

            this.IsRolling = true;

            this.random = new Random();

            for (int i = 1; i <= 6; i++)
            {
                this.Rotation = (i % 3 == 0 ? 27 * i : 53 * i) % 360;

                // Randomly switching direction while rolling dice
                switch (i)
                {
                    case 1:
                        this.TranslationX = -10;
                        this.TranslationY = 5;
                        break;
                    case 2:
                        this.TranslationX = -20;
                        this.TranslationY = 0;
                        break;
                    case 3:
                        this.TranslationX = -10;
                        this.TranslationY = -5;
                        break;
                    case 4:
                        this.TranslationX = 10;
                        this.TranslationY = -5;
                        break;
                    case 5:
                        this.TranslationX = 20;
                        this.TranslationY = 0;
                        break;
                    case 6:
                        this.TranslationX = 10;
                        this.TranslationY = 5;
                        break;
                }

                // Wait for 300ms after each direction change
                await Task.Delay(300);

                // Generate random dice value
                this.DieValue = random.Next(1, 7);
            }

            if (value > 0)
            {
                DieValue = value;
            }
            else
            {
                await this.DiceRolled();
            }

            this.Rotation = 0;

            this.IsRolling = false;
        }

        /// <summary>
        /// Gets or sets Opponent Connection ID
        /// </summary>
        public string OpponentConnectionId
        {
            get => opponentConnectionId;
            set => this.SetProperty(ref opponentConnectionId, value);
        }
        /// <summary>
        /// Gets or sets My Connection ID
        /// </summary>
        public string MyConnectionId
        {
            get => myConnectionId;
            set => this.SetProperty(ref myConnectionId, value);
        }

        /// <summary>
        /// Call when dice completed it's movement
        /// </summary>
        /// <returns></returns>
        public async Task DiceRolled()
        {
            await HubConnectionService.HubConnection.InvokeAsync("RollDice", OpponentConnectionId, DieValue);
        }

        /// <summary>
        /// Invoke Hub's Move Coins method with CoinMovement object
        /// </summary>
        /// <param name="coinMovement"></param>
        /// <returns></returns>
        public async Task InvokeMoveCoin(CoinMovement coinMovement)
        {
            await HubConnectionService.HubConnection.InvokeAsync("MoveCoin", OpponentConnectionId, coinMovement);
        }

        /// <summary>
        /// Invoke Hub's ChangePlayer method
        /// </summary>
        /// <returns></returns>
        public async Task ChangePlayer()
        {
            await HubConnectionService.HubConnection.InvokeAsync("ChangePlayer", OpponentConnectionId);
        }

        /// <summary>
        /// Switches the player once the another player make the valid move
        /// </summary>
        public async Task SwitchPlayer()
        {

            // Change current player to roll
            if (CurrentPlayerToRoll.PlayerId == Player1.PlayerId)
            {
                CurrentPlayerToRoll = Player2;

                // Switch roll player also
                this.CanPlayer2Roll = this.CanPlayer1Roll = !this.IsFirstPlayer;
            }
            else
            {
                CurrentPlayerToRoll = Player1;

                // Switch roll player also
                this.CanPlayer2Roll = this.CanPlayer1Roll = this.IsFirstPlayer;
            }

            if (IsFirstPlayer ? CurrentPlayerToRoll.PlayerId == Player1Id : CurrentPlayerToRoll.PlayerId == Player2Id)
            {
                this.UserMessage = "Your turn. Roll the dice";
            }
            else
            {
                this.UserMessage = "Opponent's turn. Wait for your chance";
            }
        }

        /// <summary>
        /// Call when the player rolled 1 to start the game
        /// </summary>
        public void GameStarted()
        {
            if (IsFirstPlayer)
            {
                Player1.IsGameStarted = true;
                CurrentPlayerToRoll = Player1;
            }
            else
            {
                Player2.IsGameStarted = true;
                CurrentPlayerToRoll = Player2;
            }

        }

        /// <summary>
        /// Sets the user message.
        /// </summary>
        /// <param name="message">The message.</param>
        public void SetUserMessage(string message)
        {
            UserMessage = message;
            RaisePropertyChanged(nameof(UserMessage));
        }

        /// <summary>
        /// Sets the can roll.
        /// </summary>
        /// <param name="canRoll">if set to <c>true</c> [can roll].</param>
        public void SetCanRoll(bool canRoll)
        {
            this.CanPlayer1Roll = this.CanPlayer2Roll = canRoll;
        }

        /// <summary>
        /// Plays the quatevik game by rolling the dice
        /// </summary>
        /// <returns></returns>
        public async Task PlayGame()
        {
            this.SetCanRoll(false);

            await this.RollDice();

            // Validate there is any coins in lock and check the game is started for the player
            if (!CurrentPlayerToRoll.IsGameStarted)
            {
                if (DieValue == 1)
                {
                    this.GameStarted();
                }
                else
                {
                    SetUserMessage("Sorry! You have to get 1 to start game.");

                    await Task.Delay(2000);
                    await this.SwitchPlayer();
                    await ChangePlayer();

                    return;
                }
            }

            // Validate there is any coins in lock and release the coin(1st coin) if roll value is 1 or 5
            if (IsFirstPlayer ? Player1.Coins.Any(c => c.IsLocked) : Player2.Coins.Any(c => c.IsLocked))
            {
                if (DieValue == 1 || DieValue == 5)
                {
                    if (IsFirstPlayer)
                    {
                        Coin releaseCoin = Player1.Coins.FirstOrDefault(c => c.IsLocked);
                        if (releaseCoin != null)
                        {
                            await Device.InvokeOnMainThreadAsync(async () =>
                            {
                                releaseCoin.IsLocked = false;
                                int index = Player1.Coins.IndexOf(releaseCoin);
                                Player1.Coins[index] = releaseCoin;

                                AH_Box.AddCoin(releaseCoin);

                                await InvokeMoveCoin(new CoinMovement { Name = releaseCoin.Name, DieValue = this.DieValue, IsSwitchPlayer = false });
                                await ContinueOrSwitch();
                            });
                        }
                        else
                        {
                            ChooseCoinToMove();
                        }
                    }
                    else
                    {
                        Coin releaseCoin = Player2.Coins.FirstOrDefault(c => c.IsLocked);
                        if (releaseCoin != null)
                        {
                            await Device.InvokeOnMainThreadAsync(async () =>
                            {
                                releaseCoin.IsLocked = false;
                                int index = Player2.Coins.IndexOf(releaseCoin);
                                Player2.Coins[index] = releaseCoin;

                                BH_Box.AddCoin(releaseCoin);

                                await InvokeMoveCoin(new CoinMovement { Name = releaseCoin.Name, DieValue = this.DieValue, IsSwitchPlayer = false });
                                await ContinueOrSwitch();
                            });
                        }
                        else
                        {
                            ChooseCoinToMove();
                        }
                    }
                }
                else
                {
                    bool canMove = await CheckIfMovementPossible(DieValue, CurrentPlayerToRoll);
                    if (canMove)
                    {
                        ChooseCoinToMove();
                    }
                    else
                    {
                        await this.ContinueOrSwitch();
                    }
                }
            }
            else
            {
                bool canMove = await CheckIfMovementPossible(DieValue, CurrentPlayerToRoll);
                if (canMove)
                {
                    ChooseCoinToMove();
                }
                else
                {
                    await this.ContinueOrSwitch();
                }
            }
        }

        /// <summary>
        /// Choose the coin to move and wait for user's input
        /// </summary>
        private void ChooseCoinToMove()
        {
            Device.InvokeOnMainThreadAsync(() =>
            {
                string message = $"Select Coin to Move {DieValue}";
                SetUserMessage(message);

                // Set can coin tapable
                this.IsCoinSelectable = true;
                this.CanPlayer1Roll = this.CanPlayer2Roll = false;
            });
        }

        /// <summary>
        /// Should roll again or switch the player 
        /// </summary>
        /// <returns></returns>
        private async Task ContinueOrSwitch()
        {
            try
            {
                // Only when die value is 1, 5 or 6, the current player gets next roll chance. Othewise the roll will goto next player
                if (DieValue == 6 || DieValue == 1 || DieValue == 5)
                {
                    SetUserMessage("Roll Dice Again");

                    this.CanPlayer1Roll = this.CanPlayer2Roll = true;
                }
                else
                {
                    await this.ChangePlayer();
                    await this.SwitchPlayer();
                }
            }
            catch (Exception ex)
            {
                Telemetry.TrackException($"{nameof(PlayWithComputerViewModel)}.{nameof(ContinueOrSwitch)}", ex);
            }
        }

        /// <summary>
        /// Check the player has any possibility of move or not by rolling the current die 
        /// </summary>
        /// <returns></returns>
        private async Task<bool> CheckIfMovementPossible(int dieValue, Player currentPlayer)
        {
            int coinsYetToStart = 0;
            int coinsEnded = 0;
            if (IsFirstPlayer)
            {
                coinsYetToStart = Player1.Coins.Where(c => c.IsLocked).Count();
                coinsEnded = Player1.Coins.Where(c => c.IsCompleted).Count();
            }
            else
            {
                coinsYetToStart = Player2.Coins.Where(c => c.IsLocked).Count();
                coinsEnded = Player2.Coins.Where(c => c.IsCompleted).Count();
            }
            int coinsVisited = coinsYetToStart + coinsEnded;

            List<LinkedListNode<Box>> CoinsToMove = new List<LinkedListNode<Box>>();

            // Loop through all path until found the destination
            var currentNode = IsFirstPlayer ? Player1Nodes.First : Player2Nodes.First;
            while (currentNode.Next != null && coinsVisited < 6)
            {
                // Check whether the current node has the coin to move
                if (currentNode.Value.HasCoin && currentNode.Value.Coins.All(c => c.PlayerId == currentPlayer.PlayerId))
                {
                    coinsVisited += currentNode.Value.CoinsCount;

                    bool canMove = await ValidatePlayerCoinMovement(dieValue, currentPlayer, currentNode, true);
                    if (canMove)
                    {
                        CoinsToMove.Add(currentNode);
                    }
                }
                currentNode = currentNode.Next;
            }
            return CoinsToMove.Any();
        }

        /// <summary>
        /// Validate the player's selected coin can able to move or not, based on the obstacles
        /// </summary>
        /// <param name="dieValue">The die value.</param>
        /// <param name="currentPlayer">The current player.</param>
        /// <param name="currentNode">The current node.</param>
        /// <returns></returns>
        private async Task<bool> ValidatePlayerCoinMovement(int dieValue, Player currentPlayer, LinkedListNode<Box> currentNode, bool checkingMovement = false)
        {
            try
            {
                bool canMove = false;

                LinkedListNode<Box> destinationNode = currentNode;
                for (int i = 1; i <= dieValue; i++)
                {
                    destinationNode = destinationNode.Next;
                    if (destinationNode == null)
                    {
                        return i == dieValue;
                    }
                }

                // The current player did not killed even once. So he cannot go to inner block
                // So, not allow the player to move to inner block
                if (destinationNode.Value.IsInnerBlock && !currentPlayer.CanGoInnerBlock)
                {
                    if (!checkingMovement)
                    {
                        Device.BeginInvokeOnMainThread(() =>
                        {
                            SetUserMessage("You should kill the opponent atleast once to enter the inner block.");
                        });
                        await Task.Delay(3000);
                    }
                    return false;
                }

                if (destinationNode.Value.IsHome)
                {
                    if (destinationNode.Value == DH_Box || destinationNode.Value == LHL_Box || destinationNode.Value == LHR_Box)
                    {
                        // The final destination(home) is not accept any coin without completing the race
                        // So, make sure no opponents coin is in any of the home box
                        canMove = !DH_Box.HasCoin || DH_Box.Coins.All(c => c.PlayerId == currentPlayer.PlayerId);
                        if (IsFirstPlayer)
                            canMove = canMove && (!LHR_Box.HasCoin || LHR_Box.Coins.All(c => c.PlayerId == currentPlayer.PlayerId));
                        else
                            canMove = canMove && (!LHL_Box.HasCoin || LHL_Box.Coins.All(c => c.PlayerId == currentPlayer.PlayerId));
                    }
                    else
                    {
                        // Make sure if the box has any coins then it should be belongs to the same player
                        //  That's only the current player's coin is allowed to move a single coin to any of the destination boxes.
                        canMove = !destinationNode.Value.HasCoin || destinationNode.Value.Coins.All(c => c.PlayerId == currentPlayer.PlayerId);
                    }
                }
                else
                {
                    // The coin can move to an empty box, to a box holding only opponent's coins,
                    //  or to a box of the player's own coins when multiple coins are allowed there
                    canMove = !destinationNode.Value.HasCoin || destinationNode.Value.Coins.All(c => c.PlayerId != currentPlayer.PlayerId) ||
                        destinationNode.Value.Coins.All(c => c.PlayerId == currentPlayer.PlayerId && destinationNode.Value.IsMultipleCoinsAllowed);
                }
                return canMove;
            }
            catch (Exception ex)
            {
                Telemetry.TrackException($"{nameof(PlayOnlineViewModel)}.{nameof(ContinueOrSwitch)}", ex);
                return false;
            }
        }

        /// <summary>
        /// Box's tapped command.
        /// </summary>
        /// <param name="selectedBox">The selected box.</param>
        /// <returns></returns>
        public async Task BoxTapped(Box selectedBox)
        {
            try
            {
                if (IsCoinSelectable)
                {
                    // The player could not able to move the coins from a block that has opponent's coin
                    if (!selectedBox.HasCoin || selectedBox.Coins.Any(c => c.PlayerId != CurrentPlayerToRoll.PlayerId))
                    {
                        SetUserMessage("You could not move the selected coin. Select other Coin to move");
                        return;
                    }

                    IsCoinSelectable = false;

                    LinkedListNode<Box> currentNode;
                    if (IsFirstPlayer)
                    {
                        currentNode = Player1Nodes.Find(selectedBox);
                    }
                    else
                    {
                        currentNode = Player2Nodes.Find(selectedBox);
                    }

                    // If taps on the block that is not allowed to move then ask the player to tap the valid coins
                    bool canMove = await ValidatePlayerCoinMovement(DieValue, CurrentPlayerToRoll, currentNode);
                    if (canMove)
                    {
                        // Move the selected coin
                        var killed = await MoveCoin(DieValue, CurrentPlayerToRoll, currentNode);
                        if (killed)
                        {
                            // if he killed atleast once, he can able to go innerbox
                            if (IsFirstPlayer && CurrentPlayerToRoll.IsOpponent || !IsFirstPlayer && !CurrentPlayerToRoll.IsOpponent)
                            {
                                Player2.CanGoInnerBlock = true;
                            }
                            else
                            {
                                Player1.CanGoInnerBlock = true;
                            }

                            // Allow the current player to roll again if the current play killed the opponent
                            this.SetCanRoll(!CurrentPlayerToRoll.IsOpponent);

                            string message = $"{CurrentPlayerToRoll.Name} - Roll Dice Again";
                            SetUserMessage(message);
                            return;
                        }
                    }
                    else
                    {
                        // Validating whther the movement is possible but user tapped the invalid coin, so
                        //  ask the user to select the valid coin to move
                        bool isMovementAvailable = await CheckIfMovementPossible(DieValue, CurrentPlayerToRoll);
                        if (isMovementAvailable)
                        {
                            SetUserMessage($"{CurrentPlayerToRoll.Name} - You could not move the selected coin. Select other Coin to move");
                            this.IsCoinSelectable = true;

                            // Prevent CurrentPlayer from rolling
                            this.SetCanRoll(false);
                            return;
                        }
                    }
                    await this.ContinueOrSwitch();
                }
            }
            catch (Exception ex)
            {
                Telemetry.TrackException($"{nameof(PlayOnlineViewModel)}.{nameof(BoxTapped)}", ex);
            }
        }

        /// <summary>
        /// Move the player's coin to next position based on the die value
        /// </summary>
        /// <param name="dieValue">The die value.</param>
        /// <param name="player">The player.</param>
        /// <param name="currentNode">The current node.</param>
        /// <returns></returns>
        private async Task<bool> MoveCoin(int dieValue, Player player, LinkedListNode<Box> currentNode)
        {
            try
            {
                bool isDone = false;
                bool killed = false;
                Coin coinToMove = currentNode.Value.RemoveCoin();
                for (int i = 1; i <= dieValue; i++)
                {
                    currentNode = currentNode.Next;
                    if (currentNode == null && i == dieValue)
                    {
                        isDone = true;
                    }
                }
                if (isDone)
                {
                    await Device.InvokeOnMainThreadAsync(async () =>
                    {
                        if (player.PlayerId == Player1.PlayerId)
                        {
                            int index = Player1.Coins.IndexOf(coinToMove);
                            coinToMove.IsCompleted = true;
                            Player1.Coins[index] = coinToMove;
                        }
                        else
                        {
                            int index = Player2.Coins.IndexOf(coinToMove);
                            coinToMove.IsCompleted = true;
                            Player2.Coins[index] = coinToMove;
                        }
                    });

                    var currentPlayer = player.PlayerId == Player1.PlayerId ? Player1 : Player2;
                    // Check whether all coins reached destination
                    if (currentPlayer.Coins.All(c => c.IsCompleted))
                    {
                        if (currentPlayer.IsOpponent)
                        {
                            this.SetUserMessage("Oops! Opponent won the game. Better luck next time");
                            await PageDialogService.DisplayAlertAsync("Game Over", "Oops! Opponent won the game. Better luck next time", "Ok");
                        }
                        else
                        {
                            string message = $"Congratulations! {this.CurrentPlayerToRoll.Name} won the game.";
                            SetUserMessage(message);

                            Guid opponent = currentPlayer.PlayerId ==  Player1Id ? Player2Id : Player1Id;
                            await RestApiService.UpdateGameWinner(opponent.ToString());

                            await PageDialogService.DisplayAlertAsync("Game Over", message, "Ok");
                        }
                        var properties = new Dictionary<string, string>
                        {
                            { "GameWinner",  this.CurrentPlayerToRoll.PlayerId.ToString()}
                        };
                        Telemetry.TrackEvent($"{nameof(PlayOnlineViewModel)}.{nameof(MoveCoin)}", properties);

                        this.NavigateToRootPage();
                    }
                }
                else
                {
                    if (currentNode.Value.HasCoin)
                    {
                        if (currentNode.Value.Coins.Any(c => c.PlayerId != player.PlayerId) && !currentNode.Value.IsHome)
                        {
                            killed = true;
                            int coinCount = currentNode.Value.CoinsCount;
                            for (int i = 0; i < coinCount; i++)
                            {
                                var coin = currentNode.Value.RemoveCoin();
                                Device.BeginInvokeOnMainThread(() =>
                                {
                                    if (player.PlayerId == Player1.PlayerId)
                                    {
                                        int index = Player2.Coins.IndexOf(coin);
                                        coin.IsLocked = true;
                                        Player2.Coins[index] = coin;
                                    }
                                    else
                                    {
                                        int index = Player1.Coins.IndexOf(coin);
                                        coin.IsLocked = true;
                                        Player1.Coins[index] = coin;
                                    }
                                });
                            }
                        }
                    }
                    Device.BeginInvokeOnMainThread(() =>
                    {
                        currentNode.Value.AddCoin(coinToMove);
                    });
                }


                if (this.IsFirstPlayer ? player.PlayerId == Player1.PlayerId : player.PlayerId == Player2.PlayerId)
                {
                    await this.InvokeMoveCoin(new CoinMovement { DieValue = dieValue, Name = coinToMove.Name, IsSwitchPlayer = false });
                }

                return killed;
            }
            catch (Exception ex)
            {
                Telemetry.TrackException($"{nameof(PlayOnlineViewModel)}.{nameof(MoveCoin)}", ex);
                return false;
            }
        }

        /// <summary>
        /// Exit the game
        /// </summary>
        /// <returns></returns>
        public override async Task ExitGame()
        {
            if (CanNavigate)
            {
                CanNavigate = false;
                bool isExit = await this.PageDialogService.DisplayAlertAsync("Exit Game", "Do you really want to quit this game?", "Yes", "No");
                if (isExit)
                {
                    await HubConnectionService.HubConnection.SendAsync("ExitGame", OpponentConnectionId);

                    var properties = new Dictionary<string, string>
                    {
                        { "GameExit", "true" },
                    };
                    Telemetry.TrackEvent($"{GetType().Name}.{nameof(ExitGame)}", properties);
                
                    this.NavigateToRootPage();
                }
                else
                {
                    CanNavigate = true;
                }
            }
        }

        #endregion

    }
}
